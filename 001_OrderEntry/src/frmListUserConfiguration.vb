Imports Utilities
Imports System.ComponentModel

Public Class frmListUserConfiguration
    Inherits GUI.cmpForm
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        InitializeCustomComponent()
    End Sub

    'Event initiated when closing
    Public Event FormClosing1()

    'Event initiated when closing
    Public Event FormClosing2()

    Private Sub frmListUserConfiguration_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Raised in this order, so every FormClosing1 handler finishes before any FormClosing2
        ' handler runs.
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()
    End Sub

    ''' <summary>
    ''' Hands the list the form that hosts it, so the editor it opens joins the same main window.
    ''' </summary>
    Private Sub InitializeCustomComponent()
        ctlListUserConfiguration.GetParentForm = Me
        ctlListUserConfiguration.IsMdiChild = True
        ctlListUserConfiguration.GetDataFromServer = gobjGetDataForStocks
        ctlListUserConfiguration.BusinessLayer = gobjBusinessLogic
        ctlListUserConfiguration.LoginDetails = gobjUtilityLoginDetails
        ' Add and Edit open the details form of 015; closing this list closes it for good.
        Dim lobjDetails As New frmUserConfigurationDetails
        lobjDetails.ListUserConfiguration = ctlListUserConfiguration
        ctlListUserConfiguration.CalledForm = lobjDetails
        ctlListUserConfiguration.UserConfiguration = lobjDetails.ctlUserConfigurationDetails
        AddHandler FormClosing1, AddressOf ctlListUserConfiguration.MainFormIsActuallyClosed
        AddHandler FormClosing2, AddressOf lobjDetails.ParentFormClosing
    End Sub

End Class
