' Declares one part of a form that shows two portfolios side by side, each with a selector combo
' box, a list, weightage and actual-lot textboxes and a total, along with a timer, a fetch
' checkbox and fields for quantity, price and amount differences. The constructor builds the
' controls first and only then hands over the stock-data object, so the controls exist before that
' object is attached. Dispose releases the component container before the base form cleans up.
Imports GUI
Imports Constants
Imports Strategies
Imports System.Threading
Imports DataForStocks

Partial Public Class frmPortfolioMapping
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Container-owned components are released only on an explicit Dispose call, not when
        ' disposing is False.
        If disposing Then
            ' The container can be Nothing, so it is checked before use.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed in both cases, after the container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls whose names end in 1 and 2 form mirrored sets, one set per portfolio panel.
    ''' </summary>
    Friend WithEvents TxtActulLot1 As GUI.cmpTextbox
    Friend WithEvents ChangWeightAge1 As GUI.cmpButton
    Friend WithEvents txtWeightage1 As GUI.cmpTextbox
    Friend WithEvents lstPortfolio1 As InheritedList.InheritedList
    Friend WithEvents TxtActulLot2 As GUI.cmpTextbox
    Friend WithEvents ChangWeightAge2 As GUI.cmpButton
    Friend WithEvents txtWeightage2 As GUI.cmpTextbox
    Friend WithEvents lstPortfolio2 As InheritedList.InheritedList
    Friend WithEvents tmrFatchPrice As System.Windows.Forms.Timer
    Friend WithEvents lblTotal2 As GUI.cmpLabel
    Friend WithEvents lblTotal1 As GUI.cmpLabel
    Friend WithEvents pnlPortfolio1 As System.Windows.Forms.Panel
    Friend WithEvents pnlPortfolio2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents chkFatch As System.Windows.Forms.CheckBox
    Friend WithEvents txtShort As GUI.cmpTextbox
    Friend WithEvents lblIndex As GUI.cmpLabel
    Friend WithEvents lblQtyMsg As GUI.cmpLabel
    Friend WithEvents lblStocks As GUI.cmpLabel
    Friend WithEvents lblDiff As GUI.cmpLabel
    Friend WithEvents lblAmtDiff As GUI.cmpLabel
    Friend WithEvents txtDiff As GUI.cmpTextbox
    Friend WithEvents cboPortfolios1 As GUI.cmpCombobox
    Friend WithEvents cboPortfolios2 As GUI.cmpCombobox
    Friend WithEvents btnCalculate As GUI.cmpButton
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents txtQuantity As GUI.cmpTextbox
    Friend WithEvents txtAmount As GUI.cmpTextbox
    Friend WithEvents btnFatchPrices As GUI.cmpButton
    Friend WithEvents txtTotalAmtDiff As GUI.cmpTextbox
    Friend WithEvents txtTotal1 As GUI.cmpTextbox
    Friend WithEvents lblCalQty As GUI.cmpLabel
    Friend WithEvents lblFutPrice As GUI.cmpLabel
    Friend WithEvents lblCashPrice As GUI.cmpLabel
    Friend WithEvents lblCalQtyVal As GUI.cmpLabel
    Friend WithEvents lblFutPriceVal As GUI.cmpLabel
    Friend WithEvents lblCashPriceVal As GUI.cmpLabel
    Friend WithEvents txtTotal2 As GUI.cmpTextbox
    Friend WithEvents btnChangActualLot1 As GUI.cmpButton

#Region "Members"
    ''' <summary>
    ''' This table is created empty along with the form, so it is never Nothing.
    ''' </summary>
    Private mTEMKeyHash As New Hashtable
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' This starts as an empty string rather than Nothing.
    ''' </summary>
    Private mstrFileName As String = ""
#End Region
#Region "Constructors"
    ''' <summary>
    ''' The supplied object is passed on unchecked, so Nothing is accepted here.
    ''' </summary>
    Public Sub New(ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        GetDataForStocks = pobjGetDataForStocks
    End Sub
#End Region
End Class
