' Form part that declares the controls for finding contracts and showing one contract's details,
' and sets the form up when it is built. A find panel holds symbol, instrument name, option type
' and expiry inputs with Find and Clear All buttons. A list view lists contracts, and a tab page
' shows the chosen contract's fields in text boxes. The constructor runs designer setup before
' custom setup, and Dispose releases the component container before the base form.
Imports SearchHelper
Imports RecordSplitter.RecordHelper
Imports RecordSplitter.RecordSplitter
Imports Utilities.UtilitiesHelper.UtilityScript
Imports Utilities.UtilitiesHelper.UtilityEMS
Partial Public Class frmContractZALVITROCurrency
    Inherits GUI.cmpForm

#Region "Windows Form Designer generated code"
    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose; when the flag is False this
        ' block touches nothing.
        If disposing Then
            ' The container can be Nothing when no non-visual components were added, so it is
            ' checked before use.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed whatever the flag, so its own cleanup always runs.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets handlers in other parts of this partial class attach through Handles
    ''' clauses.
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
    Friend WithEvents tabZALVITROCurrency As GUI.cmpTabControl
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    Friend WithEvents txtBCCID As GUI.cmpTextbox
    Friend WithEvents txtBCCLogTime As GUI.cmpTextbox
    Friend WithEvents txtBCCToken As GUI.cmpTextbox
    Friend WithEvents txtBCCStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtBCCTickSize As GUI.cmpTextbox
    Friend WithEvents txtBCCCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtBCCCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtBCCLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtBCCLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents BCCToken As GUI.cmpLabel
    Friend WithEvents BCCInstrumentName As GUI.cmpLabel
    Friend WithEvents BCCSeries As GUI.cmpLabel
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents txtBCCExpiryDate As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents tabZALVITROCurrencyContract As GUI.cmpTabPage
    Friend WithEvents txtBCCSeriesCode As GUI.cmpTextbox
    Friend WithEvents txtBCCAssetCode As GUI.cmpTextbox
#End Region

#Region "Private Members"
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mlngZALVITROCurrencyContractId As Long
    Private mintSelectedCol As Integer
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript
    Private mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
#End Region


    ''' <summary>
    ''' Designer setup runs first and InitializeComponentCustom follows it, so keep this order.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

End Class
