' Declares one part of a partial Windows Forms class deriving from GUI.cmpForm: its control
' fields, a Dispose override, its private state and its constructor. The constructor calls
' InitializeComponent and then InitializeComponentCustom. Dispose releases the components
' container before handing off to the base form. The Friend WithEvents fields hold a search area
' (symbol, instrument name, option type, token, expiry date, and Find and Clear All buttons), a
' ListView, and a tab page with many textboxes and labels. The private fields hold helper objects,
' a contract id and a column index, which start as Nothing or zero.
Imports CommonDialog
Imports Constants
Imports DataForStocks
Imports ExpiryDateControl
Imports GUI
Imports InheritedList
Imports Infrastructure
Imports MagicLibrary
Imports RecordSplitter
Imports System.Data.SQLite
Imports Utilities.UtilitiesHelper
Partial Public Class frmContract
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' A True flag means an explicit Dispose call rather than finalization, so only then is it
        ' valid to touch other managed objects such as the container.
        If disposing Then
            ' The container stays Nothing when no component needed one, so this guard prevents a
            ' NullReferenceException during disposal.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs whether or not disposing is True, so the base form and its child controls are
        ' always released, even when the container was never created.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in any part of this partial class attach to these controls with
    ''' Handles clauses, and assigning a new object to a field moves those handlers to it. Friend
    ''' exposes the controls to the rest of the assembly.
    ''' </summary>
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    ''' <summary>
    ''' Unlike the other inputs, the symbol box is a GUI.AutoCompleteTextBox rather than a plain
    ''' cmpTextbox.
    ''' </summary>
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    ''' <summary>
    ''' This button is declared alongside the search inputs but is separate from the Find and Clear
    ''' All buttons.
    ''' </summary>
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    ''' <summary>
    ''' The txtNCN-prefixed textboxes declared around here belong by name to this tab page, and each
    ''' has a cmpLabel field with the same suffix but no txt prefix. Renaming one of a pair breaks
    ''' that naming match, although nothing in this part enforces it.
    ''' </summary>
    Friend WithEvents tapNSEContract As GUI.cmpTabPage
    Friend WithEvents chkNCNAuctionEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNCNSpotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNCNOddlotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNCNNormalEligibility As GUI.cmpCheckbox
    Friend WithEvents txtNCNID As GUI.cmpTextbox
    Friend WithEvents txtNCNTimestamp1 As GUI.cmpTextbox
    Friend WithEvents txtNCNLogTime As GUI.cmpTextbox
    Friend WithEvents txtNCNToken As GUI.cmpTextbox
    Friend WithEvents txtNCNInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtNCNSymbol As GUI.cmpTextbox
    Friend WithEvents txtNCNSeries As GUI.cmpTextbox
    Friend WithEvents txtNCNStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtNCNOptionType As GUI.cmpTextbox
    Friend WithEvents txtNCNCALevel As GUI.cmpTextbox
    Friend WithEvents txtNCNPermittedToTrade As GUI.cmpTextbox
    Friend WithEvents txtNCNIssuedCapital As GUI.cmpTextbox
    Friend WithEvents txtNCNWarningPercent As GUI.cmpTextbox
    Friend WithEvents txtNCNFreezePercent As GUI.cmpTextbox
    Friend WithEvents txtNCNCreditRating As GUI.cmpTextbox
    Friend WithEvents txtNCNNormalStatus As GUI.cmpTextbox
    Friend WithEvents txtNCNOddlotStatus As GUI.cmpTextbox
    Friend WithEvents txtNCNSpotStatus As GUI.cmpTextbox
    Friend WithEvents txtNCNAuctionStatus As GUI.cmpTextbox
    Friend WithEvents txtNCNIssueRate As GUI.cmpTextbox
    Friend WithEvents txtNSEInterestPayment As GUI.cmpTextbox
    Friend WithEvents txtNCNBoardLotQuantity As GUI.cmpTextbox
    Friend WithEvents txtNCNTickSize As GUI.cmpTextbox
    Friend WithEvents txtNCNName As GUI.cmpTextbox
    Friend WithEvents txtNCNLowPriceRange As GUI.cmpTextbox
    Friend WithEvents txtNCNHighPriceRange As GUI.cmpTextbox
    Friend WithEvents txtNCNEligibilityIndicator As GUI.cmpTextbox
    Friend WithEvents txtNCNOldToken As GUI.cmpTextbox
    Friend WithEvents txtNCNAssetInstrument As GUI.cmpTextbox
    Friend WithEvents txtNCNAssetName As GUI.cmpTextbox
    Friend WithEvents txtNCNAssetToken As GUI.cmpTextbox
    Friend WithEvents txtNCNIntrinsicValue As GUI.cmpTextbox
    Friend WithEvents txtNCNExtrinsicValue As GUI.cmpTextbox
    Friend WithEvents txtNCNPurpose As GUI.cmpTextbox
    Friend WithEvents txtNCNLocalUpdateTime As GUI.cmpTextbox
    Friend WithEvents txtNCNSCID As GUI.cmpTextbox
    Friend WithEvents txtNCNCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtNCNCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtNCNLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtNCNLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents txtNCNFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtNCNFIELD2 As GUI.cmpTextbox
    Friend WithEvents txtNCNFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtNCNFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtNCNROWSTATE As GUI.cmpTextbox
    ''' <summary>
    ''' These labels are plain fields like the textboxes, so any Handles clause that names one of
    ''' them must be renamed together with the field.
    ''' </summary>
    Friend WithEvents NCNToken As GUI.cmpLabel
    Friend WithEvents NCNInstrumentName As GUI.cmpLabel
    Friend WithEvents NCNSymbol As GUI.cmpLabel
    Friend WithEvents NCNSeries As GUI.cmpLabel
    Friend WithEvents NCNExpiryDate As GUI.cmpLabel
    Friend WithEvents NCNStrikePrice As GUI.cmpLabel
    Friend WithEvents NCNOptionType As GUI.cmpLabel
    Friend WithEvents NCNCALevel As GUI.cmpLabel
    Friend WithEvents NCNPermittedToTrade As GUI.cmpLabel
    Friend WithEvents NCNIssuedCapital As GUI.cmpLabel
    Friend WithEvents NCNWarningPercent As GUI.cmpLabel
    Friend WithEvents NCNFreezePercent As GUI.cmpLabel
    Friend WithEvents NCNCreditRating As GUI.cmpLabel
    Friend WithEvents NCNNormalStatus As GUI.cmpLabel
    Friend WithEvents NCNOddlotStatus As GUI.cmpLabel
    Friend WithEvents NCNSpotStatus As GUI.cmpLabel
    Friend WithEvents NCNAuctionStatus As GUI.cmpLabel
    Friend WithEvents NCNIssueRate As GUI.cmpLabel
    Friend WithEvents NCNIssueStartDate As GUI.cmpLabel
    Friend WithEvents NSEInterestPayment As GUI.cmpLabel
    Friend WithEvents NCNIssueMaturityDate As GUI.cmpLabel
    Friend WithEvents NCNBoardLotQuantity As GUI.cmpLabel
    Friend WithEvents NCNTickSize As GUI.cmpLabel
    Friend WithEvents NCNName As GUI.cmpLabel
    Friend WithEvents NCNListingDate As GUI.cmpLabel
    Friend WithEvents NCNExpulsionDate As GUI.cmpLabel
    Friend WithEvents NCNReAdmissionDate As GUI.cmpLabel
    Friend WithEvents NCNRecordDate As GUI.cmpLabel
    Friend WithEvents NCNLowPriceRange As GUI.cmpLabel
    Friend WithEvents NCNHighPriceRange As GUI.cmpLabel
    Friend WithEvents NCNNoDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents NCNNoDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents NCNEligibilityIndicator As GUI.cmpLabel
    Friend WithEvents NCNBookClosureStartDate As GUI.cmpLabel
    Friend WithEvents NCNBookClosureEndDate As GUI.cmpLabel
    Friend WithEvents NCNExerciseStartDate As GUI.cmpLabel
    Friend WithEvents NCNExerciseEndDate As GUI.cmpLabel
    Friend WithEvents NCNOldToken As GUI.cmpLabel
    Friend WithEvents NCNAssetInstrument As GUI.cmpLabel
    Friend WithEvents NCNAssetName As GUI.cmpLabel
    Friend WithEvents NCNAssetToken As GUI.cmpLabel
    Friend WithEvents NCNIntrinsicValue As GUI.cmpLabel
    Friend WithEvents NCNExtrinsicValue As GUI.cmpLabel
    Friend WithEvents NCNPurpose As GUI.cmpLabel
    ''' <summary>
    ''' Unlike most controls here, this field is the standard ListView type from
    ''' System.Windows.Forms rather than a GUI wrapper.
    ''' </summary>
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents txtNCNListingDate As GUI.cmpTextbox
    Friend WithEvents txtNCNExpulsionDate As GUI.cmpTextbox
    Friend WithEvents txtNCNReAdmissionDate As GUI.cmpTextbox
    Friend WithEvents txtNCNRecordDate As GUI.cmpTextbox
    Friend WithEvents txtNCNNoDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCNNoDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCNBookClosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCNBookClosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCNExerciseStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCNExerciseEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCNIssueStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCNIssueMaturityDate As GUI.cmpTextbox
    Friend WithEvents txtNCNExpiryDate As GUI.cmpTextbox
    ''' <summary>
    ''' These numbered textboxes follow no naming pattern, so their role can be learned only from
    ''' the code that lays them out or reads them.
    ''' </summary>
    Friend WithEvents TextBox2 As GUI.cmpTextbox
    Friend WithEvents TextBox3 As GUI.cmpTextbox
    Friend WithEvents TextBox4 As GUI.cmpTextbox
    Friend WithEvents TextBox5 As GUI.cmpTextbox
    Friend WithEvents TextBox6 As GUI.cmpTextbox
    Friend WithEvents TextBox7 As GUI.cmpTextbox
    Friend WithEvents TextBox8 As GUI.cmpTextbox
    ''' <summary>
    ''' This panel is declared last; its name suggests it hosts the other controls, but this part of
    ''' the class gives it no behavior.
    ''' </summary>
    Friend WithEvents pnlAllControls As GUI.cmpPanel

#Region "Constructor & Variables"

    ''' <summary>
    ''' Holds Nothing until some code assigns it, so any use before then throws.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' A Long defaults to 0, so code that reads this before assigning it sees 0 rather than a real
    ''' contract id.
    ''' </summary>
    Private mlngNSEContractId As Long

    ''' <summary>
    ''' Like the record helper, this starts as Nothing, and every call through it depends on it
    ''' having been assigned first.
    ''' </summary>
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' The misspelled name must be used exactly as written wherever it is referenced.
    ''' </summary>
    Private mobjUtiliytScrip As UtilityScript

    ''' <summary>
    ''' Starts at 0, which is also the index of the first column in a zero-based ListView, so an
    ''' unset value and a real selection of the first column look the same.
    ''' </summary>
    Private mintSelectedCol As Integer

    ''' <summary>
    ''' The order matters: InitializeComponentCustom runs second, so it can rely on whatever
    ''' InitializeComponent has already created. Swapping the calls would make it run against fields
    ''' that are still Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

#End Region

End Class
