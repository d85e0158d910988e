' Declares the shared part of a quote and order-entry form: its control fields, selection state,
' shared flags, a Win32 focus import, public events and a constructor. WithEvents control fields
' stay Nothing until the constructor runs InitializeComponent. The remaining fields default at
' construction and are read and written elsewhere in the class.
Option Strict Off
Option Explicit On

Imports gloBOW2.frmQuoteOrderEntry
Imports System.Collections.Generic
Imports GUI.gloDelegates
Imports System.Runtime.InteropServices
Imports LoginBackOfficeIdControl
Imports gloBOW2.LocalCacheManager
Imports Utilities
Imports System.Windows.Forms


Partial Public Class frmQuoteOrderEntry
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit dispose; components can be Nothing
        ' when no component needed the container.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is told to dispose whether or not disposing is True, so it still releases
        ' its own resources on that path.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class bind to these controls, and assigning
    ''' a new instance moves those handlers to it.
    ''' </summary>
    Friend WithEvents lblStrategyName As GUI.cmpLabel
    Friend WithEvents txtStrategyName As GUI.cmpTextbox
    Friend WithEvents lblUser As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents pnlStaticControls As GUI.cmpPanel
    Friend WithEvents pnlScripSelector As GUI.cmpPanel
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents ctlSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents pnlSecuritySearch As GUI.cmpPanel
    Friend WithEvents pnlContractSearch As GUI.cmpPanel
    Friend WithEvents pnlScheme As GUI.cmpPanel
    Friend WithEvents lblSellPrice As GUI.cmpLabel
    Friend WithEvents txtBuyPrice As GUI.cmpTextbox
    Friend WithEvents txtQuantity As GUI.cmpTextbox
    Friend WithEvents txtSellPriceDiff As GUI.cmpTextbox
    Friend WithEvents txtSellPrice As GUI.cmpTextbox
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents lblBuyLimitPrice As GUI.cmpLabel
    Friend WithEvents lblSellPriceDifference As GUI.cmpLabel
    Friend WithEvents lblFrequency As GUI.cmpLabel
    Friend WithEvents cboFrequency As GUI.cmpCombobox
    Friend WithEvents lblNoOfRounds As GUI.cmpLabel
    Friend WithEvents txtRounds As GUI.cmpTextbox
    Friend WithEvents lblDuration As GUI.cmpLabel
    Friend WithEvents btnStart As GUI.cmpButton
    Friend WithEvents btnPause As GUI.cmpButton

#Region " Declarations "

    ''' <summary>
    ''' Shared fields hold one value for the whole process, so a change made through one form
    ''' instance is seen by every other instance.
    ''' </summary>
    Public Shared RETAIN_CLIENT As Boolean = True
    Public Shared CONTROL_ON_ORDER_ENTRY As Boolean = True

    Public Shared BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""

#End Region

    ''' <summary>
    ''' Win32 SetFocus, renamed Putfocus here, takes a window handle and returns the handle that
    ''' previously held focus, or zero on failure.
    ''' </summary>
    Private Declare Function Putfocus Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr

    Dim mintExchangeId As Integer
    Dim mintMarketId As Integer
    ''' <summary>
    ''' The string fields start as empty strings rather than Nothing before their first assignment.
    ''' </summary>
    Dim mstrSymbol As String = ""
    Dim mstrSeries As String = ""
    Dim mstrInstrumentName As String = ""
    Dim mstrExpiryDate As String = ""
    Dim mstrStringExpiryDate As String = ""
    Dim mstrStrikePrice As String = ""
    Dim mstrOptionType As String = ""
    Dim mlngToken As Long
    Dim mobjScrip As IScript

    ''' <summary>
    ''' The ArrayList is untyped and stays Nothing until assigned.
    ''' </summary>
    Dim mobjOrderEntry As ArrayList
    Dim mblnIsManualEntry As Boolean = True
    Dim mintMode As Short

    Public Shared DefaultProClient As Boolean

    Dim mobjStrategyDetails As ZALRORO.StrategyDetails
    Private mintOrderPuncedCount As Integer
    Private mblnOrderEntered As Boolean
    ''' <summary>
    ''' The order-entry state field starts at 1 rather than the Integer default of 0.
    ''' </summary>
    Private mintOrderEntryState As Integer = 1


    ''' <summary>
    ''' RaiseEvent does nothing when an event has no subscribers, so these events can be raised
    ''' before any handler attaches.
    ''' </summary>
    Public Event ForceFullOrderSent As ForceFullOrderSentEventHandler
    Public Event SaveStrategyDetails As SaveStrategyDetailsEventHandler
    Public Event RefreshBook As RefreshBookEventHandler
    Public Event StrategyStatusChanged As StrategyStatusChangedEventHandler

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because the fields are
    ''' Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
