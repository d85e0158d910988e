' Declares the state and controls of a form derived from GUI.cmpForm: search filters (exchange,
' cmbPFType, back office, date range), an order-entry panel (exchange, market, symbol, series,
' buy/sell, quantity, price, date), action buttons and a PlaceOrderEvent for subscribers. The
' constructor builds every control through InitializeComponent, and Dispose releases the
' designer's components container before the base form cleans up.
#Region "Imports"

Imports GUI
Imports GUI.frmMDI
Imports InheritedList
Imports LoginBackOfficeIdControl
Imports Utilities
Imports System.ComponentModel

#End Region


Partial Public Class frmMypf
    Inherits GUI.cmpForm

#Region "Class level declarations"

#Region "Private and public Variables"
    Private mobjUtilityConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    ''' <summary>
    ''' A class-level Dim is a private field; this table starts as Nothing, so code must assign it
    ''' before reading from it.
    ''' </summary>
    Dim mobjSecureServletList As Hashtable = Nothing
    Dim mobjRecordHelper As RecordSplitter.RecordHelper

    Private tokenstring As String
    Private splittoken As String()
    ''' <summary>
    ''' RaiseEvent on this event does nothing when no handler is attached, so raising it without
    ''' subscribers is harmless.
    ''' </summary>
    Public Event PlaceOrderEvent As PlaceOrderEventEventHandler

    Private series As String
    Private splitseries As String()
    Private curtotalqty As String()
    Dim totalqty As String()

#End Region

#End Region

    ''' <summary>
    ''' All WithEvents control fields stay Nothing until InitializeComponent runs, so nothing may
    ''' touch them before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, so managed components are released
        ' there and not during finalization.
        If disposing Then
            ' components stays Nothing when the designer created no non-visual components, hence
            ' the check.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

#Region " Windows Form Designer generated code "

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new control to a
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents lblMyPF As GUI.cmpLabel
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cmbExchange As GUI.cmpCombobox
    Friend WithEvents lblPFType As GUI.cmpLabel
    Friend WithEvents cmbPFType As GUI.cmpCombobox
    Friend WithEvents lblCc As GUI.cmpLabel
    Friend WithEvents ctlBackOffice As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents lblFrmdate As GUI.cmpLabel
    Friend WithEvents lblTodate As GUI.cmpLabel
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents frmdate As System.Windows.Forms.DateTimePicker
    Friend WithEvents todate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnBuy As GUI.cmpButton
    Friend WithEvents btnMbp As GUI.cmpButton
    Friend WithEvents btnSell As GUI.cmpButton
    Friend WithEvents btnModify As GUI.cmpButton
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents pnlAdd As GUI.cmpPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlSecuritySearch As GUI.cmpPanel

    Friend WithEvents btnSecuritySearch As System.Windows.Forms.Button
    Friend WithEvents CmpPanel1 As GUI.cmpPanel
    Friend WithEvents lblDate As GUI.cmpLabel
    Friend WithEvents pnlPrice As GUI.cmpPanel
    Friend WithEvents txtPrice As GUI.AutoCompleteTextBox
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents pnlQty As GUI.cmpPanel
    Friend WithEvents txtQty As GUI.AutoCompleteTextBox
    Friend WithEvents lblQty As GUI.cmpLabel
    Friend WithEvents pnlBuySell As GUI.cmpPanel
    Friend WithEvents lblBuySell As GUI.cmpLabel
    Friend WithEvents pnlSeries As GUI.cmpPanel
    Friend WithEvents cboSeries As GUI.cmpCombobox
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents pnlSymbol As GUI.cmpPanel
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents pnlExchange As GUI.cmpPanel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents cboBUYSELL As GUI.cmpCombobox
    Friend WithEvents txtSaudaDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel

#End Region

    ''' <summary>
    ''' Starts False, as every Boolean field does.
    ''' </summary>
    Private mblnFillingFromSearch As Boolean
    ''' <summary>
    ''' A bound of 7 gives eight elements (0 through 7), the same length as the array below.
    ''' </summary>
    Dim mstrNameParameters(7) As String
    Dim mstrValueParameters(7) As String
    ''' <summary>
    ''' Nothing until some code assigns a search form to it.
    ''' </summary>
    Private mobjSearchedScriptSearchForm As Search.frmSearchContracts

End Class
