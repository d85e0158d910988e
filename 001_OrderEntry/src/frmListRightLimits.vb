' Hosts the ctlListRightLimits list control as an MDI child window. Construction hands the control
' this form as its parent, two write-only properties pass a value straight through to the control,
' and closing the form is relayed as two parameterless events.
Imports System.ComponentModel
Imports GUI
Imports UserConfiguration

Public Class frmListRightLimits

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent so that ctlListRightLimits already exists when it is
        ' configured.
        InitializeCustomComponent()
    End Sub

#Region " Public Events "
    Public Delegate Sub FormClosing1EventHandler()
    Public Event FormClosing1 As FormClosing1EventHandler

    Public Delegate Sub FormClosing2EventHandler()
    Public Event FormClosing2 As FormClosing2EventHandler
#End Region

    Public WriteOnly Property SetIDToRightLimit() As String
        Set(ByVal value As String)
            If Not Me.ctlListRightLimits Is Nothing Then
                Me.ctlListRightLimits.SetID = value
            End If
        End Set
    End Property

    Public WriteOnly Property IsOpenRightLimit() As String
        Set(ByVal value As String)
            If Not Me.ctlListRightLimits Is Nothing Then
                Me.ctlListRightLimits.DefaultOpenSelectedID(value)
            End If
        End Set
    End Property
    Private Sub frmListRightLimits_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Both events fire in this order on every close; they carry no arguments, so handlers
        ' cannot cancel the close.
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()
    End Sub

    ''' <summary>
    ''' Hands the list the form that hosts it, so the editor it opens joins the same main window.
    ''' </summary>
    Private Sub InitializeCustomComponent()
        ctlListRightLimits.GetParentForm = Me
        ctlListRightLimits.IsMdiChild = True
    End Sub

End Class
