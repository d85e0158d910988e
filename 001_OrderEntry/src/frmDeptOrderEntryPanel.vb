' Designer half of a partial form class: it releases the designer's component container on
' disposal, declares fields for an order-entry object, an HTTP response delegate and drag state,
' and builds the controls.
Imports Constants.EnumConstants
Imports GUI.cmpForm
Imports GUI.cmpButton
Imports ExportData.ExcelHelper
Imports System.Reflection.Assembly
Imports HTTPRequestHelper
Imports System.ComponentModel
Imports Utilities.GeneralFunctions

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDeptOrderEntryPanel
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is only disposed on an explicit Dispose call, where disposing is True;
            ' on the finalizer path it is skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form's cleanup still runs if disposing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region " Events "

#End Region

#Region " Member Variables "

    Private mobjDeptOrderEntry As OrderEntry.DeptOrderEntry
    Private mCurrFormLocation As Point

    Private mobjMessageArrivedDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned
    Private mblnLoadingComplete As Boolean
    Private mblnClick As Boolean = False
    Private mouse_offset As Point

#End Region

#Region "Declaration"
    Dim mintLeft As Int32 = 0
    Dim mintRight As Int32 = 0
#End Region

#Region "Member Variables Drag and Drop"

    Private newLocation As Point
    Private mobjSize As Size

#End Region

    ''' <summary>
    ''' InitializeComponent creates the designer's controls, so any setup that touches them must
    ''' come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
