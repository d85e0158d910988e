' Declares the controls and private fields of a contract search form built on GUI.cmpForm, and
' provides its constructor and disposal. The constructor runs the designer setup first and the
' custom setup second. Dispose releases the designer container before passing control to the base
' form.
Option Explicit On

Imports GUI
Imports DataForStocks
Imports RecordSplitter
Imports System.Data.SQLite
Imports Utilities
Imports DataProvider
Imports Constants

Partial Public Class frmContractZALVITROComm
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These controls are declared WithEvents, so Handles clauses in the partial class can attach
    ''' event handlers to them.
    ''' </summary>
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents tapBSECOMMContract As GUI.cmpTabPage
    Friend WithEvents lblMCContractSize As GUI.cmpLabel
    Friend WithEvents txtBCCContractSize As GUI.cmpTextbox
    Friend WithEvents txtBCCLotDenominator As GUI.cmpTextbox
    Friend WithEvents lblMCLotDenominator As GUI.cmpLabel
    Friend WithEvents txtBCCTickSize As GUI.cmpTextbox
    Friend WithEvents lblMCTickSize As GUI.cmpLabel
    Friend WithEvents txtBCCLotNumerator As GUI.cmpTextbox
    Friend WithEvents lblMCLotNumerator As GUI.cmpLabel
    Friend WithEvents txtBCCRowState As GUI.cmpTextbox
    Friend WithEvents txtBCCDailyPriceRange As GUI.cmpTextbox
    Friend WithEvents txtBCCField3 As GUI.cmpTextbox

#Region "Data Members"

    ''' <summary>
    ''' These fields hold their defaults (Nothing for objects, 0 for Long and Integer) until they
    ''' are assigned.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    Private mlngBSECOMMContractId As Long
    Private mintSelectedCol As Integer
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript

#End Region

    ''' <summary>
    ''' The designer setup runs first, so the controls declared above already exist when
    ''' InitializeComponentCustom starts.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when disposing is True, which is the Dispose() path. The
        ' Nothing check covers a form that has no designer components.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed in every case, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

End Class
