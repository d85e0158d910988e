' Holds the per-instance state and on-screen controls of a rights-and-limits user control built on
' cmpUserControl, and sets up its construction and disposal. The constructor calls
' InitializeComponent and then InitializeComponent_Custom. Dispose releases the control's
' component container before passing disposal on to the base class.
Imports Utilities.AdminScreenHelper.AdminScreenFactory
Imports Search.ScreensBO
Imports Search.frmSearchHelper
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Search
Imports Constants
Imports GUI
Imports MagicLibrary

Partial Public Class RightsLimits
    Inherits cmpUserControl


    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Starts at -1 rather than the Long default of 0.
    ''' </summary>
    Private mlngId As Long = -1
    Private mstrCallerName As String
    Private mintLevel As Integer
    Dim mobjFrmUserSearch As Search.frmUserSearch

    ''' <summary>
    ''' Fixed option lists: in each list, element 0 is the literal "ALL", followed by two specific
    ''' values.
    ''' </summary>
    Dim Product() As String = {"ALL", "IntraDay", "Delivery"}
    Dim InstType() As String = {"ALL", "Futures", "Options"}

    Dim mobjFrmProfileSearch As frmProfileSearch
    Dim mblnLoaded As Boolean

    Dim mblnFillingFromSearch As Boolean


    Dim mblnMDIChild As Boolean

    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks

    Private mobjGetControlParent As System.Windows.Forms.Form
    Private mobjListRightLimits As ListRightLimits
    Private mstrProfileId As String
    Private mstrProfileName As String


    Private mobjCallingForm As System.Windows.Forms.Form

    Private mobjUtilityEMS As UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Shared, so one UtilityScript reference is held by the class itself and is seen by every
    ''' RightsLimits instance, unlike the per-instance fields around it.
    ''' </summary>
    Public Shared mobjUtilityScript As UtilitiesHelper.UtilityScript

    Dim mblnProfileVisible As Boolean
    ''' <summary>
    ''' Starts at -1, a value no zero-based list index can take.
    ''' </summary>
    Private mintPreviousIndex As Integer = -1
    ''' <summary>
    ''' Both button flags start as True.
    ''' </summary>
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
    Dim mobjSearchedScriptSearchForm As Search.frmSearchContracts
    Private mblnFillingOnEdit As Boolean

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtRLTotalOrderValue As GUI.cmpTextbox
    Friend WithEvents lblRLTotalOrderValue As GUI.cmpLabel
    Friend WithEvents txtRLTotalOrderQuantity As GUI.cmpTextbox
    Friend WithEvents lblRLTotalNetQuantity As GUI.cmpLabel
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents txtRLTotalNetQuantity As GUI.cmpTextbox
    Friend WithEvents CmpLabel2 As GUI.cmpLabel

#Region "Declarations"

#Region " Control Declarations "

    Friend WithEvents lblUSID As GUI.cmpLabel
    Friend WithEvents lblRLType As GUI.cmpLabel

    Friend WithEvents lblRLBRID As GUI.cmpLabel

    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents lblInstType As GUI.cmpLabel
    Friend WithEvents lblUSERLEVEL As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblStrikePrice As GUI.cmpLabel
    Friend WithEvents lblExpiryDate As GUI.cmpLabel

    Friend WithEvents lblInstName As GUI.cmpLabel
    Friend WithEvents txtRLType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtRLUserLevel As GUI.cmpTextbox
    Friend WithEvents txtRLBRID As GUI.cmpTextbox
    Friend WithEvents txtRLInstrumentName As GUI.cmpTextbox

#End Region

#End Region

    Public Sub New()
        InitializeComponent()
        InitializeComponent_Custom()
    End Sub

    ''' <summary>
    ''' The components container is disposed only when disposing is True, which is an explicit
    ''' Dispose call rather than finalization. MyBase.Dispose runs in both cases.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The Nothing check avoids a NullReferenceException when no container was ever
            ' created.
            If components IsNot Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
