' Declares the controls and private state of a form built on cmpForm, sets it up by running the
' designer setup before the custom setup, and frees its component container when disposed.
Imports DataForStocks
Imports GUI
Imports Utilities.UtilitiesHelper


Partial Public Class frmContractBSEEGR
    Inherits cmpForm

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods declared with Handles attach to these controls.
    ''' </summary>
    Friend WithEvents tabSecurity As cmpTabControl
    Friend WithEvents lblMandatory As cmpLabel
    Friend WithEvents txtSCROWSTATE As cmpTextbox
    Friend WithEvents txtSCID As cmpTextbox
    Friend WithEvents txtSCField1 As cmpTextbox
    Friend WithEvents txtSCField4 As cmpTextbox
    Friend WithEvents txtSCField3 As cmpTextbox
    Friend WithEvents txtSCSeries As cmpTextbox
    Friend WithEvents txtSCBuyBack As cmpTextbox
    Friend WithEvents txtSCCompanyName As cmpTextbox
    Friend WithEvents txtSCCorporateAction As cmpTextbox

#Region "Variables"
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mlngZALVITROContractId As Long
    Private mintSelectedCol As Integer
    Private mobjGetDataForStock As GetDataForStocks
    Private mobjUtilityScrip As UtilityScript
    Private mobjUtilityEMS As UtilityEMS
#End Region


#Region "Constructor"
    ''' <summary>
    ''' The custom setup runs second, so controls created by InitializeComponent already exist when
    ''' it runs.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        InitializeComponentCustom()
    End Sub
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The container may be Nothing, so it is disposed only when set.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs for both disposing values, so the base form always does its own cleanup.
        MyBase.Dispose(disposing)
    End Sub

End Class
