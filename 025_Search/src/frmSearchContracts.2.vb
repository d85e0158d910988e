Imports InheritedList
Imports Infrastructure.ApplicationPreferences

Partial Public Class frmSearchContracts
    Inherits GUI.cmpForm

    Public gblnAlreadyAddedAdvSearch As Boolean = False

    'Required by the Windows Form Designer

    Private mobjScriptMasterBW As New System.ComponentModel.BackgroundWorker

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose; from the finalizer,
        ' disposing is False and other managed objects may already be collected.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base form always frees its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
