' Partial form class that declares the find panel, symbol and expiry inputs, contract list and tab
' controls, along with helper fields for record splitting, stock data and utility scripts.
' Construction builds the designer controls and then runs a custom setup step; disposal releases
' the designer's component container before deferring to the base form.
Partial Public Class frmContractMCXCurrency
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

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
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents txtMCInstrumentName As GUI.cmpTextbox

#Region "Variables"
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mlngMCXContractId As Long

    Private mintSelectedCol As Integer
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks

    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript

#End Region


#Region "Constructor"


    ''' <summary>
    ''' InitializeComponent runs first so that every control declared above exists before
    ''' InitializeComponentCustom is called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call (disposing True), not
        ' during finalization.
        If disposing Then
            ' The container stays Nothing when the designer created no components that needed it.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whatever the value of disposing, so cmpForm can always release its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
