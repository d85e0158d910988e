Imports System.Windows.Forms
Imports System.ComponentModel

Public Class frmListMTM
    Inherits GUI.cmpForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitializeCustomComponent()
    End Sub

    ''' <summary>
    ''' Raises FormClosing1 then FormClosing2 on every close attempt; listeners get no arguments, so
    ''' they cannot cancel.
    ''' </summary>
    Private Sub frmListMTM_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()
    End Sub

    Public Event FormClosing1()
    Public Event FormClosing2()

    ''' <summary>
    ''' Hands the list the form that hosts it, so the editor it opens joins the same main window.
    ''' </summary>
    Private Sub InitializeCustomComponent()
        ctlListMarkToMarket.GetParentForm = Me
        ctlListMarkToMarket.IsMdiChild = True
    End Sub

End Class
