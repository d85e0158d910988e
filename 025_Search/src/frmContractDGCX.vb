' Declares the controls and module-level state of a contract search form, builds it through two
' initialization calls in the constructor, and releases its component container when disposed.
Imports RecordSplitter
Imports GUI
Imports DataForStocks
Partial Public Class frmContractDGCX
    Inherits cmpForm

    ''' <summary>
    ''' Container for designer-created components; it may stay Nothing, which Dispose checks before
    ''' using it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles clauses bind to the events of these controls.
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
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents txtMCInstrumentName As GUI.cmpTextbox

#Region "Class Variables"
    Dim mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Holds a contract id as a Long; it is zero until something assigns it.
    ''' </summary>
    Private mlngDGCXContractId As Long
    Dim mobjGetDataForStock As GetDataForStocks
    Dim mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript
    Dim mintSelectedCol As Integer
#End Region

    ''' <summary>
    ''' InitializeComponent runs first, so the custom initialization runs only after the designer
    ''' controls have been created.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is disposed only when disposing is True; when it is False, only
        ' the base call runs.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call sits outside both checks, so base cleanup runs whether or not disposing is
        ' True.
        MyBase.Dispose(disposing)
    End Sub

End Class
