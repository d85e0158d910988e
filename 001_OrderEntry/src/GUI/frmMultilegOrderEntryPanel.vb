Imports System.Threading
Imports System.ComponentModel
Imports HTTPRequestHelper
Imports Utilities
Imports GUI.OrderEntry
Imports System.Collections.Generic
Imports CommonFunctions
Imports GUI.frmContractSearch
Imports Common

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

#Region "Variables declarations"
    ''' <summary>
    ''' This is held as a String, so compare it as text, not as a number.
    ''' </summary>

    Public PRO_CLIENT_INDICATOR As Boolean

    Private mblnInstitutionalClient As Boolean

    ''' <summary>
    ''' Windows Forms controls may be touched only from the thread that created them, so code on
    ''' this thread must pass control updates through Invoke or BeginInvoke.
    ''' </summary>

    ''' <summary>
    ''' Decimal keeps prices and quantities exact, e.g. 0.1 + 0.2 gives 0.3 with no binary rounding.
    ''' </summary>
    Private decPrice1 As Decimal
    Private decPrice2 As Decimal
    Private decQty1 As Decimal
    Private decQty2 As Decimal

#Region "Events/Flags relevant to Script Search Form"
    ''' <summary>Order Successful event to be raised to indicate successful insertion of an order into the database</summary>
#End Region

#Region "Servlet call related variables"
    Private Const RECORD_POSITION_SERVLETCALL As Integer = 5
    Private Const DISPLACEMENT_SERVLETCALL As Integer = 0
    ''' <summary>servlet call return variables/Messages should  be received here</summary>

    ''' <summary>
    ''' A Public Const is copied into callers at compile time, so every assembly that reads it must
    ''' be rebuilt after it changes.
    ''' </summary>
    Public Const NO_OF_PARAMETERS As Integer = 42
#End Region

#Region "Timer related variables"
    ''' <summary>Used for implementing timer.</summary>
#End Region

#End Region

    ''' <summary>
    ''' Declares Win32 SetFocus under the name Putfocus. It returns the handle of the window that
    ''' had focus before, or zero on failure. It works only for windows attached to the calling
    ''' thread's message queue, so call it from the UI thread.
    ''' </summary>

End Class
