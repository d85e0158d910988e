' Holds the state and child controls of a user control built on GUI.cmpUserControl. The
' constructor creates the controls through InitializeComponent, and Dispose releases the designer
' component container before handing off to the base class. Fields hold search forms, helper
' objects, a fixed table of allowed Y/N combinations and a fixed product list, plus flags and a
' previous index that start with preset values.
Imports GUI.clsCommonFunctions
Imports Infrastructure.Interfaces
Imports Constants
Imports Utilities.UtilitiesModule
Imports MagicLibrary
Imports System.Collections.Generic
Imports Utilities
Imports SQLite.NET
Imports InheritedList
Imports CommonDialog.clsCommonDialog


Partial Public Class TradingRights
    Inherits GUI.cmpUserControl

#Region "Variable Declarations"
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mlngId As Long
    Private mobjFrmUserSearch As Search.frmUserSearch
    Private mlngTRGType As Long
    Private mlngTRGBrokerId As Long
    Private mlngUserLevel As Long
    Private mlngSecurityGroup As Long
    Private mobjFrmProfileSearch As Search.frmProfileSearch
    ''' <summary>
    ''' Each of the 26 entries is exactly twelve characters of Y or N, so a pattern can match an
    ''' entry only if it is built in the same twelve-character Y/N form and order; the last entry is
    ''' all N.
    ''' </summary>
    Private arrValidCombination() As String = {"YYYYYNYYNYYY", "YYYYNNNYYNNN", "YYNYYNNYNNNN", "YYNYYNYYNYYY", "YYNYNNNYYNNN", "YYNNNYNNNNNN", "YYYYYNNNNNNN", "YYNYYNNNNNNN", _
                                                 "YYYYNNNNNNNN", "YYNYNNNNNNNN", "YYYNNNNNNNNN", "YYNNNNNNNNNN", "YNNNNNNNNNNN", "NYYYYNYYNYYY", "NYYYNNNYYNNN", "NYNYYNNYNNNN", "NYNYYNYYNYYY", _
                                                 "NYNYNNNYYNNN", "NYNNNYNNNNNN", "NYYYYNNNNNNN", "NYNYYNNNNNNN", "NYYYNNNNNNNN", "NYNYNNNNNNNN", "NYYNNNNNNNNN", "NYNNNNNNNNNN", "NNNNNNNNNNNN"}
    Private mblnLoading As Boolean
    Private mblnFillingFromSearch As Boolean
    Private mblnFillingOnEdit As Boolean
    Private mblnMDIChild As Boolean
    Private mobjCallingForm As System.Windows.Forms.Form
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    Private mobjGetControlParent As Form
    Private mobjUtilityConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    ''' <summary>
    ''' Shared, so a single value is seen by every instance of this control and stays set after any
    ''' one instance is disposed.
    ''' </summary>
    Public Shared mobjUtilityScript As Utilities.UtilitiesHelper.UtilityScript
    ''' <summary>
    ''' Dim at class level makes this field Private, the same as the fields around it.
    ''' </summary>
    Dim mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    Private mobjListTradingRights As ListTradingRights
    Private mstrProfileId As String
    Private mstrProfileName As String
    Private mblnProfileVisible As Boolean
    ''' <summary>
    ''' Starts at -1, which no zero-based list position can equal, so it reads as no earlier
    ''' position recorded yet.
    ''' </summary>
    Private mintPreviousIndex As Integer = -1
    ''' <summary>
    ''' Both this flag and the next start True, so a new instance has them on until code sets them
    ''' otherwise.
    ''' </summary>
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True

#Region "Product"
    Friend WithEvents lblRemarks As GUI.cmpLabel
    Friend WithEvents txtTRGFIELD4 As GUI.cmpTextbox
    Friend WithEvents cboProduct As GUI.cmpCombobox
    Friend WithEvents lblProduct As GUI.cmpLabel
    Private mobjSearchedScriptSearchForm As Search.frmSearchContracts
    ''' <summary>
    ''' Three fixed entries at indexes 0 to 2, with ALL first.
    ''' </summary>
    Private Product() As String = {"ALL", "IntraDay", "Delivery"}

#End Region
#End Region

    ''' <summary>
    ''' InitializeComponent must run before anything touches the control fields, since those
    ''' references are Nothing until assigned.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call and False from the finalizer, so
        ' managed components are released only in the first case.
        If disposing Then
            ' components is Nothing when no designer components were created, so it is checked
            ' before being disposed.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class is called whether or not disposing is set, so its own cleanup always
        ' runs.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Control Declaration"
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to any of them moves the
    ''' Handles-clause event wiring to the new instance.
    ''' </summary>
    Friend WithEvents txtTRGUSID As GUI.cmpTextbox
    Friend WithEvents cboTRGExchange As GUI.cmpCombobox
    Friend WithEvents cboTRGSegment As GUI.cmpCombobox
    Friend WithEvents grpTRGPermissions As GUI.cmpGroupBox
    Friend WithEvents chkCancelForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkModificationForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSellForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkBuyForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSquareOffForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkModificationAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSquareOffAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSellAllowed As GUI.cmpCheckbox
    Friend WithEvents chkBuyAllowed As GUI.cmpCheckbox
    Friend WithEvents chkCancellationAllowed As GUI.cmpCheckbox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents txtTRGFIELD41 As GUI.cmpTextbox
    Friend WithEvents txtTRGFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtTRGFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtTRGFIELD2 As GUI.cmpTextbox
    Friend WithEvents txtTRGOptionType As GUI.cmpTextbox
    Friend WithEvents txtTRGStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtTRGInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtTRGType As GUI.cmpTextbox
    Friend WithEvents txtTRGBRID As GUI.cmpTextbox
    Friend WithEvents txtTRGUserLevel As GUI.cmpTextbox
    Friend WithEvents txtTRGSecurityGroup As GUI.cmpTextbox
    Friend WithEvents lblTRGFIELD2 As GUI.cmpLabel
    Friend WithEvents lblTRGFIELD1 As GUI.cmpLabel
    Friend WithEvents lblTRGFIELD3 As GUI.cmpLabel
    Friend WithEvents lblTRGFIELD4 As GUI.cmpLabel
#End Region

End Class
