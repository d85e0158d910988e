' Declares the fields of a buy/sell order-entry user control built on BuySellControlBase and
' IBuySellControl, along with its disposal logic and constructor. It holds the designer-created
' inputs for exchange, contract, back-office id, price, trigger price, volume, disclosed volume
' and good-till date, and a DerivativesOrderEntry instance. The constructor must run
' InitializeComponent before any of these controls exist. Shared fields hold one value for every
' instance, so a value such as the previous order's back-office id is seen by each open control.
Imports GUI
Imports System.Threading

Imports Constants
Imports SearchControl

Imports System.Collections.Concurrent


Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Any exception while disposing components is swallowed, and the Finally block still calls
        ' the base Dispose, so base cleanup runs even if component disposal fails.
        Try
            If disposing Then
                ' components stays Nothing when no designer component was created, so this check
                ' prevents a null reference.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Catch ex As Exception
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls, and assigning a new control to a
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents cboRetensionStatus As GUI.cmpCombobox
    Friend WithEvents btnSaveModifiedOrder As GUI.cmpButton
    Friend WithEvents btnSaveOrder As GUI.cmpButton
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents dtpGoodTillDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtUserRemarks As GUI.cmpTextbox
    Friend WithEvents cboDMABrokers As GUI.cmpCombobox
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents cboCPCode As GUI.cmpCombobox
    Friend WithEvents txtProcPerc As GUI.cmpTextbox
    Friend WithEvents txtPrice As GUI.cmpTextbox
    Friend WithEvents txtQtyMCX As GUI.cmpTextbox
    Friend WithEvents txtVolume As GUI.cmpTextbox
    Friend WithEvents txtDisclosedVolume As GUI.cmpTextbox
    Friend WithEvents txtTriggerPrice As GUI.cmpTextbox
    Friend WithEvents cboProductType As GUI.cmpCombobox
    Friend WithEvents txtGTD As GUI.cmpTextbox
    Friend WithEvents cboProClient As GUI.cmpCombobox
    Friend WithEvents lblInstName As GUI.cmpLabel
    Friend WithEvents lblSymbol As GUI.cmpLabel

#Region "Variables"
    Public lbInitialiseControls As Boolean = True

    Private mstrTitle As String = gstrMyTitle
    Private mobjBusinessLogic As Utilities.BusinessLogic

    Private mobjOrderEntry As New DerivativesOrderEntry
    Private mobjOldOrderEntry As BuySellFuturesControl.ChangedOrderDetails


    ''' <summary>
    ''' A VB array bound of 40 gives 41 slots, indexed 0 to 40.
    ''' </summary>
    Private mobjControls(40) As Object
    Public mblnIsSameMkt As Boolean

    Private mblnInstitutionalClient As Boolean

    Public Shared ALWAYS_USE_DEFAULT_EXCHANGE As Boolean
    Public Shared DEFAULT_EXCHANGE As String
    Public Shared SpeculativeUser As Boolean

    Public lobjTables As New List(Of String)

    Shared lblnRetainClient As Boolean

    Private mstrCPCodeInEditOrder As String = ""

    Public Shared PRO_CLIENT_INDICATOR As Boolean


    ''' <summary>
    ''' The names and values arrays have the same bound of 14, so each holds 15 entries and a name
    ''' and its value share an index.
    ''' </summary>
    Private mobjParameterNames(14) As String
    Private mobjParameterValues(14) As String

    Private mobjOrderDetails As frmOrderDetails
    ''' <summary>
    ''' New Stopwatch creates a stopped timer at zero, and it measures nothing until it is started.
    ''' </summary>
    Private mobjLastOrderTimeStamp As New Stopwatch
    Private mobjLockObject As New Object
    Public Shared BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""
    Public Shared CLIENT_TYPE_OF_PREVIOUS_ORDER As String = ""

    Private mstrCurrentKey As String
    Private mblnLoadedFirst As Boolean = True
    Private Shared lstrIVRS_UserLoginId As String = ""

    Private mblnOrderEntered As Boolean

    Private mblnClearingControls As Boolean

    Public Event BackOfficeIdChanged As IBuySellControl.BackOfficeIdChangedEventHandler Implements IBuySellControl.BackOfficeIdChanged
    Private mblnBackOfficeIDChanged As Boolean
    Public Event QuantityChanged As IBuySellControl.QuantityChangedEventHandler Implements IBuySellControl.QuantityChanged


#End Region


#Region "Declarations"

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent runs here.
    ''' </summary>
    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private mstrKey As String = ""

    Private mbIsOpen As Boolean = False
    Private lobjTimer As System.Windows.Forms.Timer

    ''' <summary>
    ''' Maps Putfocus to the user32 SetFocus function, which takes a window handle and returns the
    ''' handle that previously had focus.
    ''' </summary>
    Private Declare Ansi Function Putfocus Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr

    Public Shared mstrTempBackOfficeId As String = ""


#End Region

End Class
End Namespace
