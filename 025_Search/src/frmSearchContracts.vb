' Declares the state of a Windows Forms contract search form built on cmpForm: two events for
' subscribers, helper objects and data connections, cached symbol and company-name arrays, and the
' controls. The controls are declared WithEvents so handlers can attach to them through Handles
' clauses. Fields marked Shared exist once for the type, so every open instance of the form reads
' and writes the same helpers, SQLite connection and arrays. Fields declared without an
' initializer stay Nothing until code assigns them. A user32 import lets the form check whether
' input is waiting in its thread's queue.
Imports System.Data.SqlClient
Imports System.Text
Imports System.Data.SqlTypes
Imports System.Math
Imports Utilities
Imports Finisar.SQLite
Imports System.ComponentModel

Imports GUI
Imports RecordSplitter


Partial Public Class frmSearchContracts
    Inherits cmpForm
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Subscribers must match the SelectionDone delegate signature, while the next event uses its
    ''' own handler type.
    ''' </summary>
    Public Event SelectionFinished As SelectionDone
    Public Event SelectionFinishedOnInterface As SelectionFinishedOnInterfaceEventHandler

    ''' <summary>
    ''' Set by calling GetInstance when the type is first initialized, before any form instance
    ''' exists, and then kept for every instance.
    ''' </summary>
    Public Shared mobjUtilityScip As Utilities.UtilitiesHelper.UtilityScript = UtilitiesHelper.UtilityScript.GetInstance
    Public Shared mobjBusinessLogic As BusinessLogic

    ''' <summary>
    ''' Unlike the field above, this field and the one below have no initializer and are Nothing
    ''' until assigned.
    ''' </summary>
    Private Shared mobjUtilityScripSQL As UtilitiesHelper.UtilityScritSql


    Private Shared mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript

    Private components As System.ComponentModel.IContainer

#End Region

#Region " Declarations "
    Private mintUserId As Integer

    'start Declaration below to hold the value of Default Exchange
    Private mintExchangeID As Integer
    Private mintMarketID As Integer

    Private mobjSearchedScrips As Utilities.ScriptCollection

    Private mobjRecordHelper As RecordHelper
   
    ''' <summary>
    ''' These arrays are public, so other code can read or replace the expiry lists directly; the
    ''' dates are held as strings.
    ''' </summary>
    Public mstrExpiryDates() As String
    Public mstrLongExpiryDates() As String
    Private mobjCaller As Object

    Public mblnShowctlRepocontract As Boolean


    ''' <summary>
    ''' One SQLite connection serves the whole type, so opening or closing it from one form instance
    ''' changes it for all the others.
    ''' </summary>
    Public Shared mobjSQLLiteCon As SQLiteConnection


    ''' <summary>
    ''' Each form instance has its own SQL Server connection, separate from the shared SQLite one
    ''' above.
    ''' </summary>
    Private mobjSQLConnection As SqlClient.SqlConnection

    Private mblnIsZALRORO As Boolean

    ''' <summary>
    ''' These arrays, and the NSE company-name array declared with the controls, are shared by all
    ''' instances, so data loaded by one form is seen by every form.
    ''' </summary>
    Public Shared mobjZALVITRO_EQ_Symbols() As String
    Public Shared mobjNSE_EQ_Symbols() As String
    Public Shared mobjZALVITRO_EQ_CompanyNames() As String
    '    End of Declaration
#End Region


#Region " Component "

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents txtCompany As GUI.AutoCompleteTextBox
    Friend WithEvents lblCompany As GUI.cmpLabel
    Friend WithEvents cboInstType As GUI.cmpCombobox
    Friend WithEvents lblInstType As GUI.cmpLabel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtname As GUI.cmpTextbox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents cboGroupName As GUI.cmpCombobox
    Friend WithEvents lblGroupName As GUI.cmpLabel
    Friend WithEvents cboSeries As GUI.cmpCombobox
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents cboOptionType As GUI.cmpCombobox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents cmbExpiryDate As GUI.cmpCombobox
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cbocapacityGroup As GUI.cmpCombobox
    Friend WithEvents lblcapacityGroup As GUI.cmpLabel
    Friend WithEvents pnlExpiryDate As GUI.cmpPanel
    Friend WithEvents pnlRepoTenor As GUI.cmpPanel
    Friend WithEvents pnlRepoType As GUI.cmpPanel
    Friend WithEvents pnlSettlementType As GUI.cmpPanel
    Friend WithEvents pnlSymbol As GUI.cmpPanel
    Friend WithEvents pnlSecurityType As GUI.cmpPanel
    Friend WithEvents object_76af7a56_0098_4700_b417_4b94d08dcd60 As GUI.cmpPanel
    Friend WithEvents object_21de0041_1988_45f5_b621_57025f8116e1 As GUI.cmpPanel
    Friend WithEvents object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8 As GUI.cmpPanel
    Friend WithEvents object_684dc1fb_bb93_4f24_b33e_fd005349b9ba As GUI.cmpPanel
    Friend WithEvents object_8dd7611c_2850_4be5_9ef3_a03a67e01400 As GUI.cmpPanel
    Friend WithEvents object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e As GUI.cmpPanel
    Friend WithEvents ctlRepoContractSelector As ContractSelector.REPOContractSelector
    Friend WithEvents cboMCFMNF As GUI.cmpCombobox
    Friend WithEvents lblMCFMNF As GUI.cmpLabel
    Friend WithEvents cboRollOver As GUI.cmpCombobox
    Friend WithEvents lblRollover As GUI.cmpLabel
    Public Shared mobjNSE_EQ_CompanyNames() As String
#End Region


#Region " Declaration "

    ''' <summary>
    ''' The type resolves through the GUI import, so this is the same cmpButton used by the other
    ''' buttons.
    ''' </summary>
    Friend WithEvents btnRefresh As cmpButton

    Friend WithEvents btnClose As GUI.cmpButton


    '' this button used when user wants to clear search results
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents btnClear As GUI.cmpButton


    '****added on 11Oct08
    Friend WithEvents pnlSearchContracts As GUI.cmpPanel
    '*****************

    Friend WithEvents lvwSearchedContracts As InheritedList.InheritedVirtualListfast
#End Region

#Region " Component "
    'components used by Backgroundworker


    Private mstrStringBuilder As StringBuilder
    Private mblnsearchincomplete As Boolean
    Private mstrReceiveFunctionName As String

#End Region

#Region " Pinvoke "

    ''' <summary>
    ''' Returns nonzero when mouse or keyboard messages are waiting in the calling thread's queue,
    ''' so a long loop can check for pending input without processing any messages.
    ''' </summary>
    Public Declare Function GetInputState Lib "user32" () As Integer

#End Region


End Class
