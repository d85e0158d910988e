Imports System.Threading
Imports System.ComponentModel
Imports HTTPRequestHelper
Imports Utilities
Imports GUI.OrderEntry
Imports System.Collections.Generic
Imports CommonFunctions
Imports GUI.frmContractSearch
Imports Common

Namespace GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMultilegOrderEntryPanel
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose still runs if disposing the component list
        ' throws.
        Try
            ' Components are released only on an explicit Dispose; when disposing is False they
            ' are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CmpPanel2 As GUI.cmpPanel
    Friend WithEvents btnAddLeg As GUI.cmpButton
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpPanel3 As GUI.cmpPanel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents cboClientType As GUI.cmpCombobox
    Friend WithEvents lblLegType As GUI.cmpLabel
    Friend WithEvents cboLegType As GUI.cmpCombobox
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents ctlbackofficeid As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents pnlBase As GUI.cmpPanel
    Friend WithEvents pnlLable As GUI.cmpPanel
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    Friend WithEvents CmpLabel11 As GUI.cmpLabel
    Friend WithEvents CmpLabel10 As GUI.cmpLabel
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpLabel9 As GUI.cmpLabel
    Friend WithEvents CmpLabel12 As GUI.cmpLabel
    Friend WithEvents CmpLabel13 As GUI.cmpLabel
    Friend WithEvents CmpLabel14 As GUI.cmpLabel
    Friend WithEvents chkProClient As GUI.cmpCheckbox
    Friend WithEvents btnClear As GUI.cmpButton
    Friend WithEvents chkRetainControl As GUI.cmpCheckbox
    Friend WithEvents chkAON As GUI.cmpCheckbox
    Friend WithEvents ChkIntraDel As GUI.cmpCheckbox
    Friend WithEvents CmpLabel16 As GUI.cmpLabel
    Friend WithEvents cboProClient As GUI.cmpCombobox
    Friend WithEvents lblProCli As GUI.cmpLabel
    Friend WithEvents cboProductType As GUI.cmpCombobox
    Friend WithEvents lblProdType As GUI.cmpLabel
    Friend WithEvents btnBrokerage As GUI.cmpButton

#Region "Variables declarations"
    ''' <summary>
    ''' This is held as a String, so compare it as text, not as a number.
    ''' </summary>
    Private mintExchangeId As String

    Public PRO_CLIENT_INDICATOR As Boolean
    Public RETAIN_CLIENT As Boolean

    Private mblnInstitutionalClient As Boolean

    Public mstrTempBackOfficeId As String
    Public BACKOFFICE_ID_OF_PREVIOUS_ORDER, CLIENT_TYPE_OF_PREVIOUS_ORDER As String
    Public CapacityGroup As String

    Public MarketID As Integer
    Private mobjDerOrderInfo As DerivativesOrderInfo

    ''' <summary>
    ''' Windows Forms controls may be touched only from the thread that created them, so code on
    ''' this thread must pass control updates through Invoke or BeginInvoke.
    ''' </summary>
    Public gobjResetControlThread As Thread

    ''' <summary>
    ''' Decimal keeps prices and quantities exact, e.g. 0.1 + 0.2 gives 0.3 with no binary rounding.
    ''' </summary>
    Private intPrice1 As Decimal
    Private intPrice2 As Decimal
    Private intQty1 As Decimal
    Private intQty2 As Decimal
    Private mkt1 As Integer
    Private mkt2 As Integer
    Private mkt3 As Integer
    Private mkt4 As Integer
    Private symbol1 As String
    Private symbol2 As String
    Private symbol3 As String
    Private symbol4 As String

    Private mobjSearchedScriptSearchForm As Search.frmSearchContracts
    Public mobjTokenList As ArrayList

#Region "Events/Flags relevant to Script Search Form"
    ''' <summary>Order Successful event to be raised to indicate successful insertion of an order into the database</summary>
    Public Event OrderSent As OrderSentEventHandler
#End Region

#Region "Servlet call related variables"
    Private Const RECORD_POSITION_SERVLETCALL As Integer = 5
    Private Const DISPLACEMENT_SERVLETCALL As Integer = 0
    ''' <summary>servlet call return variables/Messages should  be received here</summary>
    Private mobjMessageArrivedDelegate As HTTPHelper.ResponseReturned

    ''' <summary>
    ''' A Public Const is copied into callers at compile time, so every assembly that reads it must
    ''' be rebuilt after it changes.
    ''' </summary>
    Public Const NO_OF_PARAMETERS As Integer = 42
#End Region

#Region "Timer related variables"
    ''' <summary>Used for implementing timer.</summary>
    Private lobjTimer As System.Windows.Forms.Timer
#End Region


#End Region

    ''' <summary>
    ''' Declares Win32 SetFocus under the name Putfocus. It returns the handle of the window that
    ''' had focus before, or zero on failure. It works only for windows attached to the calling
    ''' thread's message queue, so call it from the UI thread.
    ''' </summary>
    Private Declare Function Putfocus Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr

End Class
End Namespace
