' Holds the fields, a Win32 import, the constructor, disposal and the child control declarations
' for one part of the frmListTrades form, which derives from GUI.cmpForm and implements IBaseForm.
' The class-level fields keep filter strings, flags and running totals that the form's other
' methods share. Construction builds the designer controls first and then runs custom
' initialization. Dispose releases the component container before the base form cleans up.
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Data.Common
Imports System.Collections.Generic
Imports Search.Search
Imports BOW.Portfolio
Imports BOW.export_data
Imports Utilities.UtilitiesModule.NormalFileIO


Imports Utilities.UtilitiesModule.EventsAndErrorsModule.HandlingIntradayEodError

Imports System.Runtime.InteropServices.MarshalAsAttribute
Imports System.Runtime.InteropServices.UnmanagedType
Imports System.Runtime.InteropServices

Imports Utilities.UtilitiesModule.EventsAndErrorsModule
Imports Utilities.UtilitiesModule.ProcedureModule.Methods
Imports Utilities.UtilitiesModule.TableModule.Methods
Imports Utilities.UtilitiesModule.Connection
Imports Utilities.UtilitiesModule.ProgressBarModule
Imports Utilities.UtilitiesModule.ProgressBarModule.Members
Imports Utilities.DictionaryConstants


Partial Public Class frmListTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region " Declaration "

#Region " Class Public Variables "

    ''' <summary>
    ''' A VB bound of 27 gives 28 slots, indices 0 through 27; the value array below is declared
    ''' with the same size.
    ''' </summary>
    Dim mstrNameParameters(27) As String
    Dim mstrValueParameters(27) As String
    ''' <summary>
    ''' Two-column table in which each row pairs a code string with its display label; the "-1" row
    ''' is labelled "All".
    ''' </summary>
    Public mStrBookType(,) As String = {{"-1", "All"}, {"1", "Normal"}, {"7", "Auction"}}
    Private mblnisAutoRefresh As Boolean = False
    Private mstrOldWhereClause As String
    ''' <summary>
    ''' A bound of 9 gives ten slots, indices 0 through 9.
    ''' </summary>
    Private mstrFilterParam(9) As String
    Dim mstrFormattedtFortime As String = ""
    Private Const mintSearchTRIDForRecords As Short = 5
    Private bIsOwnFiltered As Boolean = False
    Dim mlnPrevFilter As Long = 0
#End Region

    Private mblnIsBlankTradeBook As Boolean = False
    ''' <summary>
    ''' GetInstance is called once, when the field is initialized during construction, and the
    ''' result is kept for the form's lifetime.
    ''' </summary>
    Private mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
    Private mintMaturityDtIndex As Short
    Private mlngTotalBMarketLot As Long = 0
    Private mlngTotalSMarketLot As Long = 0
    Private mblnISFilterBookCall As Boolean = False

#End Region

    ''' <summary>
    ''' The W entry point is the Unicode form of SendMessage; it returns the integer result of the
    ''' message.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageW")>
    Private Shared Function SendMessageW(ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

#Region "Sub New"

    ''' <summary>
    ''' Custom setup runs only after InitializeComponent, so the designer controls already exist
    ''' when it starts.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Initialize_CustomComponent()

    End Sub

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit dispose, not during finalization; the base
        ' Dispose runs in both cases.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bound with Handles clauses attach to these controls.
    ''' </summary>
    Friend WithEvents lblBookType As GUI.cmpLabel
    Friend WithEvents pnlBookType As System.Windows.Forms.Panel
    Friend WithEvents btnResetFilters As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents lblfrmname As System.Windows.Forms.Label
    Friend WithEvents lblOrderNumber As GUI.cmpLabel
    Friend WithEvents lblTrdTime As GUI.cmpLabel
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents lblNote As GUI.cmpLabel

End Class
