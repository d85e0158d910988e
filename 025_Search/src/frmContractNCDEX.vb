' Declares part of the NCDEX contract form: its constructor, its disposal, its panel, button,
' label and textbox fields, and private state for the rest of the class. The constructor runs the
' designer setup before the custom setup. Dispose frees the designer's component container only
' when disposing is True, then calls the base form.
Imports GUI
Imports DataForStocks
Imports ExpiryDateControl
Imports Utilities.UtilitiesHelper
Partial Public Class frmContractNCDEX
    Inherits cmpForm
    ''' <summary>
    ''' InitializeComponentCustom runs second, after the designer has created the controls.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        InitializeComponentCustom()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, only the base cleanup below runs.
        If disposing Then
            ' components is Nothing if the designer created no container, hence the check.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Base disposal runs last, whatever the disposing flag.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets this class handle these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents txtNCDTickerSelection As GUI.cmpTextbox
    Friend WithEvents txtNCDInterestPayment As GUI.cmpTextbox
    Friend WithEvents txtNCDPriceUnit As GUI.cmpTextbox
    Friend WithEvents NCDPriceUnit As GUI.cmpLabel
    Friend WithEvents NCDQuantityUnit As GUI.cmpLabel
    Friend WithEvents txtNCDQuantityUnit As GUI.cmpTextbox
    Friend WithEvents txtNCDDeliveryUnit As GUI.cmpTextbox
    Friend WithEvents NCDDeliveryUnit As GUI.cmpLabel
    Friend WithEvents txtNCDMarketName1 As GUI.cmpTextbox
    Friend WithEvents NCDMarketName1 As GUI.cmpLabel
    Friend WithEvents txtNCDDeliveryType As GUI.cmpTextbox
    Friend WithEvents NCDDeliveryType As GUI.cmpLabel
    Friend WithEvents txtNCDDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents NCDDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents txtNCDDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents NCDDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents txtNCDAssetGradeSpec As GUI.cmpTextbox
    Friend WithEvents NCDAssetGradeSpec As GUI.cmpLabel
    Friend WithEvents NCDAssetLocation As GUI.cmpLabel
    Friend WithEvents NCDSalesTaxIncluded As GUI.cmpLabel
    Friend WithEvents txtNCDAssetLocation As GUI.cmpTextbox
    Friend WithEvents txtNCDSalesTaxIncluded As GUI.cmpTextbox
    ''' <summary>
    ''' Of these private fields, only mstrFormNameUse gets a starting value; the others begin as
    ''' Nothing or 0.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mlngNCDEXContractId As Long
    Private mintSelectedCol As Integer
    Private mstrFormNameUse As String = "NCDEX Contract"
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript
End Class
