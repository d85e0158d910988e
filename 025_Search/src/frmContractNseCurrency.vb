' Holds the designer-managed half of a search form: disposal of its component container, its
' WithEvents control fields, some private helper fields and the constructor. The constructor
' creates the designer controls before running the custom initialization.
Imports RecordSplitter.RecordHelper
Imports GUI.GUIhelper
Imports GetDataForStocks
Imports Utilities.UtilitiesHelper
Partial Public Class frmContractNseCurrency
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit Dispose call, not during finalization.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on every path, whether or not components exist.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive these controls' events.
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
    Friend WithEvents tapNSEContract As GUI.cmpTabPage
    Friend WithEvents txtNCCID As GUI.cmpTextbox
    Friend WithEvents txtNCCTimestamp1 As GUI.cmpTextbox
    Friend WithEvents txtNCCLogTime As GUI.cmpTextbox
    Friend WithEvents txtNCCSymbol As GUI.cmpTextbox
    Friend WithEvents txtNCCSeries As GUI.cmpTextbox

    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mlngNSEContractId As Long
    Private mintSelectedCol As Integer
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As UtilityScript

    ''' <summary>
    ''' The custom setup runs second, so the designer controls already exist when it uses them.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        InitializeComponentCustom()

    End Sub

End Class
