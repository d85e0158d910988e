Public Class frmListTradingRights
    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    '~    Events
    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

    Public Event FormClosing1()
    Public Event FormClosing2()


    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    '~
    '~ Name: frmListTradingRights/Closing
    '~
    '~ Description:
    '~ raise frmList Form Closing event ->
    '~ raise Main form MenuVisibility event
    '~
    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

    Private Sub frmListTradingRights_Closing(ByVal sender As Object, _
                                             ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles Me.Closing

        ' Both events fire on every close attempt, before the close is final, and FormClosing1
        ' always precedes FormClosing2.
        RaiseEvent FormClosing1()

        'raise for MainForm MenuVisibility property to change
        RaiseEvent FormClosing2()

    End Sub

    ''' <summary>
    ''' InitializeCustomComponent runs after InitializeComponent so the designer-built controls
    ''' already exist.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        InitializeCustomComponent()
    End Sub

    ''' <summary>
    ''' Hands the list the form that hosts it, so the editor it opens joins the same main window.
    ''' </summary>
    Private Sub InitializeCustomComponent()
        ctlListTradingRights.GetParentForm = Me
        ctlListTradingRights.IsMdiChild = True
    End Sub

End Class
