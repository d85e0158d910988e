' Declares the field and designer half of an odd-lot order entry form built on GUI.cmpForm. It
' lays out a symbol and scrip-code lookup, buy and sell depth lists with quantity and order-count
' totals, and grab controls that choose orders from the depth. A second section takes a single
' odd-lot order's quantity, price, side, client type and back-office id. Three HTTP response
' delegate fields and an OrderSent event are also declared here.
Imports OrderEntry.BuySellCashControl
Imports System.Web.HttpUtility
Imports System.Net.Sockets
Imports System.XML

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmOddLot
    Inherits GUI.cmpForm
    Implements IBaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed container
            ' is left alone and only the base class runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents on these control fields lets handler methods attach to them through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CmpLabel3 As System.Windows.Forms.Label
    Friend WithEvents CmpLabel2 As System.Windows.Forms.Label
    Friend WithEvents cboScripCode As GUI.AutoCompleteTextBox
    Friend WithEvents CmpLabel1 As System.Windows.Forms.Label
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    ''' <summary>
    ''' The sell and buy depth lists are separate controls, and the total labels below summarise
    ''' each side.
    ''' </summary>
    Friend WithEvents ctlinheritedlistSellDepth As InheritedList.InheritedList
    Friend WithEvents ctlinheritedlistBuyDepth As InheritedList.InheritedList
    Friend WithEvents lblToatalAskQty As System.Windows.Forms.Label
    Friend WithEvents lblTotalNumberOfAskOrder As System.Windows.Forms.Label
    Friend WithEvents CmpLabel4 As System.Windows.Forms.Label
    Friend WithEvents lblTotalBidQty As System.Windows.Forms.Label
    Friend WithEvents CmpLabel6 As System.Windows.Forms.Label
    Friend WithEvents lblTotalNumberOfBidOrder As System.Windows.Forms.Label
    ''' <summary>
    ''' These two buttons start a grab on the bid or the ask side, and the form records which side
    ''' in the IsGrabBuy and IsGrabSell flags.
    ''' </summary>
    Friend WithEvents btnGrabBuy As System.Windows.Forms.Button
    Friend WithEvents btnGrabAsk As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnQuery As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CmpLabel10 As System.Windows.Forms.Label
    Friend WithEvents CmpLabel11 As System.Windows.Forms.Label
    Friend WithEvents CmpLabel12 As System.Windows.Forms.Label
    Friend WithEvents CmpLabel13 As System.Windows.Forms.Label
    Friend WithEvents CmpLabel8 As System.Windows.Forms.Label
    Friend WithEvents CmpLabel7 As System.Windows.Forms.Label
    Friend WithEvents CmpLabel5 As System.Windows.Forms.Label
    ''' <summary>
    ''' The grab section has its own client type, back-office id and CP code controls, kept apart
    ''' from the odd-lot section's copies.
    ''' </summary>
    Friend WithEvents txtNoOfSelectedorder As GUI.cmpTextbox
    Friend WithEvents txtTotalQtyForGrab As GUI.cmpTextbox
    Friend WithEvents ctlBackOfficeIdGrab As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents CmpLabel9 As System.Windows.Forms.Label
    Friend WithEvents cboClientTypeGrab As GUI.cmpCombobox
    Friend WithEvents btnPlaceGrabOrder As System.Windows.Forms.Button
    ''' <summary>
    ''' These inputs describe one odd-lot order: client type, back-office id, quantity, buy or sell,
    ''' price and a maximum upper limit.
    ''' </summary>
    Friend WithEvents cboClientTypeOddLot As GUI.cmpCombobox
    Friend WithEvents ctlBackOfficeIdoddlot As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents txtoddLotQty As GUI.cmpTextbox
    Friend WithEvents cboBuySell As GUI.cmpCombobox
    Friend WithEvents btnPlaceOddLotOrder As System.Windows.Forms.Button
    Friend WithEvents txtOddlotPrice As GUI.cmpTextbox
    Friend WithEvents CmpLabel14 As System.Windows.Forms.Label
    Friend WithEvents CmpLabel15 As System.Windows.Forms.Label
    Friend WithEvents txtmaxupperlimit As GUI.cmpTextbox
    Friend WithEvents CmpGroupBox1 As GUI.cmpGroupBox
    Friend WithEvents CmpPanel2 As GUI.cmpPanel
    Friend WithEvents grpoddorder As GUI.cmpGroupBox
    Friend WithEvents chkDepthBuy As System.Windows.Forms.CheckBox
    Friend WithEvents chkDepthsell As System.Windows.Forms.CheckBox
    Friend WithEvents btnMBP As System.Windows.Forms.Button
    Friend WithEvents cboCPCode As GUI.cmpCombobox
    Friend WithEvents cboCPCodeGrab As GUI.cmpCombobox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

    ''' <summary>
    ''' This holds the mode value from BuySellCashControl.MODES that is current on this form.
    ''' </summary>
    Private Mode As OrderEntry.BuySellCashControl.MODES
    Private IsGrabSell As Boolean
    Private IsGrabBuy As Boolean
    Public PRO_CLIENT_INDICATOR As Boolean  '' added on 9Mar10

    Private mblnInstitutionalClient As Boolean

    ''' <summary>
    ''' Each field stores a callback of the HTTP helper's ResponseReturned type, and keeping them in
    ''' fields ties each delegate's lifetime to the form.
    ''' </summary>
    Private mobjMessageArrivedDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned
    Private mobjMessageQueryDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned
    Private mobjMessageViewDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned
    'Events
    Public Event OrderSent As OrderSentEventHandler

End Class
