#Region "Imports..."
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports GUI
#End Region

Partial Public Class frmListMarketWatch
    Inherits GUI.cmpForm
    Friend WithEvents lblMarket As cmpLabel
    Friend WithEvents cboExchange As cmpCombobox
    Friend WithEvents lblExchange As cmpLabel
    Friend WithEvents btnImportMw As cmpButton
    Friend WithEvents tbOptionChain As GUI.cmpTabPage
    Friend WithEvents cboOExpiry As cmpCombobox
    Friend WithEvents cboOSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As cmpLabel
    Friend WithEvents cboOMarket As cmpCombobox
    Friend WithEvents lblOmkt As cmpLabel
    Friend WithEvents cboOExchange As cmpCombobox
    Friend WithEvents lblOIndex As cmpLabel
    Friend WithEvents grpScripSelection As GUI.cmpGroupBox
    Friend WithEvents grpOptionChainType As GUI.cmpGroupBox
    Friend WithEvents radBasedOnExpiryDate As GUI.cmpRadioButton
    Friend WithEvents pnlStrikePriceSelector As GUI.cmpPanel
    Friend WithEvents cboOStrikePrice As GUI.cmpCombobox
    Friend WithEvents pnlExpiryDateSelector As GUI.cmpPanel
    Friend WithEvents radBasedOnStrikePrice As GUI.cmpRadioButton
    Friend WithEvents btnOpenOptionChainMW As GUI.cmpButton
    Friend WithEvents btnIndexOpen As GUI.cmpButton
End Class
