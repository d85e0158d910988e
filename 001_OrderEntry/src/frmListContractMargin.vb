Imports System.ComponentModel

Public Class frmListContractMargin : Inherits GUI.cmpForm
    Delegate Sub FormClosing1EventHandler()
    Public Event FormClosing1 As FormClosing1EventHandler

    Delegate Sub FormClosing2EventHandler()
    Public Event FormClosing2 As FormClosing2EventHandler

    Public Sub New()
        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        InitializeCustomComponent()
    End Sub

    ''' <summary>
    ''' Fires on each close attempt, before the window goes, so the opening screens can refresh.
    ''' </summary>
    Private Sub frmListContractMargin_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' FormClosing1 subscribers always run before FormClosing2 subscribers.
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()

    End Sub

    ''' <summary>
    ''' Hands the list the form that hosts it, so the editor it opens joins the same main window.
    ''' </summary>
    Private Sub InitializeCustomComponent()
        ctlListContractMargin.GetParentForm = Me
        ctlListContractMargin.IsMdiChild = True
    End Sub

End Class
