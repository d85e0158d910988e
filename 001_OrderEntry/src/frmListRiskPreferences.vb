' Hosts the ctlListRiskPreferences list control as an MDI child window. It hands the control this
' form as its parent at construction, passes an ID through a write-only property, and relays the
' form's closing as two parameterless events raised in order.
Imports System.ComponentModel

Public Class frmListRiskPreferences

    Public Sub New()
        InitializeComponent()
        InitializeCustomComponent()
    End Sub

#Region " Public Events "
    Public Delegate Sub FormClosing1EventHandler()
    Public Event FormClosing1 As FormClosing1EventHandler

    Public Delegate Sub FormClosing2EventHandler()
    Public Event FormClosing2 As FormClosing2EventHandler
#End Region

    Public WriteOnly Property SetIDToRiskLimit() As String
        Set(ByVal value As String)
            ' A value assigned while the control is Nothing is silently dropped.
            If Not Me.ctlListRiskPreferences Is Nothing Then
                Me.ctlListRiskPreferences.SetID = value
            End If
        End Set
    End Property
    Private Sub frmListRiskPreferences_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()
    End Sub

    ''' <summary>
    ''' Hands the list the form that hosts it, so the editor it opens joins the same main window.
    ''' </summary>
    Private Sub InitializeCustomComponent()
        ctlListRiskPreferences.GetParentForm = Me
        ctlListRiskPreferences.IsMdiChild = True
    End Sub

End Class
