' Holds part of a designer-backed form: a constructor that builds its controls, a Dispose override
' that frees the designer's component container before the base form cleans up, and the label,
' text box, group box, table layout and contract selector fields, next to private price, contract
' and flag fields.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOptionAid
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Declares user32 SetFocus under the name Putfocus; it takes a window handle and returns the
    ''' handle that held focus before.
    ''' </summary>
    Private Declare Function Putfocus Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr
    Private IsLoaded As Boolean = True
    ''' <summary>
    ''' Shared, so one value is seen by every instance of this form.
    ''' </summary>
    Public Shared IsManualChecked As Boolean
    Private mdblOptionPrice As Double
    Private mobjContract As Utilities.ContractBase
    Private ldblBidPrice As Double
    Private ldblAskPrice As Double
    Private ldblLtpPrice As Double
    Private mblnIsBtnClicked As Boolean = False

#Region "Load Event"
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            ' Managed components are released only on an explicit Dispose (disposing True) and
            ' only when a container was created.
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
    ''' WithEvents lets methods of this class handle these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents lblExpAssetChangePrice As GUI.cmpLabel
    Friend WithEvents lblExpToDoubleMoneyPrice As GUI.cmpLabel
    Friend WithEvents lblExpPerToDouble As GUI.cmpLabel
    Friend WithEvents lblExpToDoubleMoney As GUI.cmpLabel
    Friend WithEvents lblExpGoal As GUI.cmpLabel
    Friend WithEvents txtExpAssetChangeGoalPrice As GUI.cmpTextbox
    Friend WithEvents txtExpAssetChangeGoalPerGoal As GUI.cmpTextbox
    Friend WithEvents txtExpAssetChangeDoublePrice As GUI.cmpTextbox
    Friend WithEvents txtExpAssetChangePerDouble As GUI.cmpTextbox
    Friend WithEvents grpExpPriceatAllSD As GUI.cmpGroupBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtExpMinusThreeSD As System.Windows.Forms.Label
    Friend WithEvents txtExpZeroSD As System.Windows.Forms.Label
    Friend WithEvents txtExpMinusOneSD As System.Windows.Forms.Label
    Friend WithEvents txtExpMinusTwoSD As System.Windows.Forms.Label
    Friend WithEvents txtExpThreeSD As System.Windows.Forms.Label
    Friend WithEvents txtExpTwoSD As System.Windows.Forms.Label
    Friend WithEvents txtExpOneSD As System.Windows.Forms.Label
    Friend WithEvents lblExpMinusThreeSD As GUI.cmpLabel
    Friend WithEvents lblExpMinusTwoSD As GUI.cmpLabel
    Friend WithEvents lblExpMinusOneSD As GUI.cmpLabel
    Friend WithEvents lblExpZeroSD As GUI.cmpLabel
    Friend WithEvents lblExpOneSD As GUI.cmpLabel
    Friend WithEvents lblExpTwoSD As GUI.cmpLabel
    Friend WithEvents lblExpThreeSD As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents ContractSelector1 As ContractSelector.ContractSelector
End Class
