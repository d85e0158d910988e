#Region "Imports"

Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Utilities
Imports ExpiryDateControl
Imports Infrastructure.Delegates

#End Region

Partial Public Class frmSecurity
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Created with the form, right after the base constructor runs and before InitializeComponent,
    ''' so the search form already exists when this form's event handlers are wired up.
    ''' </summary>
    Private WithEvents mobjFrmSecuritySearch As frmSearchContracts = New frmSearchContracts

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The order matters: InitializeComponent creates the controls, InitializeSecurity runs only
    ''' once they exist, and the special key mapping comes last so it sees the finished control
    ''' collection.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitializeSecurity()

        ' Only the form's top-level Controls collection is passed here.
        UtilityKeyEvents.MapSpecialKeyPressEvent(Controls)

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When called from the finalizer, disposing is False and the component container is left
        ' alone, because the managed objects it holds may already have been collected.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on both paths, even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
