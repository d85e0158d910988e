' MDI child form that hosts the ctlContractMargin control and hands it the contract-margin list
' supplied by its caller.
Option Explicit On

Imports GUI
Imports Infrastructure.Interface

Partial Public Class frmContractMargin
    Inherits cmpForm

    Private mobjListContractMargin As UserConfiguration.ListContractMargin

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


    Public ReadOnly Property ContractMargin() As UserConfiguration.ContractMargin
        Get
            Return ctlContractMargin
        End Get
    End Property
    Public WriteOnly Property ListContractMargin() As UserConfiguration.ListContractMargin
        Set(ByVal Value As UserConfiguration.ListContractMargin)
            ' The value is only stored here, and Load copies it into the control once, so the list
            ' must be set before the form is shown.
            mobjListContractMargin = Value
        End Set
    End Property

    Private Sub frmContractMargin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlContractMargin.GetParentForm = Me
        ctlContractMargin.IsMdiChild = True
        ctlContractMargin.ListContractMargin = mobjListContractMargin
        ' Profile visibility is taken from the global gblnProfiles flag once, at load time.
        ctlContractMargin.ProfileVisible = gblnProfiles
    End Sub

    Public Sub ParentFormClosing()
        Me.Close()
    End Sub
End Class
