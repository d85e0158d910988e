''' <summary>
''' Hosts the ctlMarkToMarket control and lets callers read it through MarkToMarket. The list object
''' assigned to ListMarkToMarket is only stored until Load. Load then gives the control this form as
''' its parent, marks it as an MDI child and passes it the list.
''' </summary>
Public Class frmMarkToMarket

    Private mobjListMarkToMarket As UserConfiguration.ListMarkToMarket

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public ReadOnly Property MarkToMarket() As UserConfiguration.MarkToMarket
        Get
            Return ctlMarkToMarket
        End Get
    End Property

    Public WriteOnly Property ListMarkToMarket() As UserConfiguration.ListMarkToMarket
        Set(ByVal value As UserConfiguration.ListMarkToMarket)
            mobjListMarkToMarket = value
        End Set
    End Property

    Private Sub frmMarkToMarket_Unload(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles MyBase.FormClosing
        Me.Hide()
    End Sub

    Private Sub frmMarkToMarket_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ctlMarkToMarket.GetParentForm = Me
        Me.ctlMarkToMarket.IsMdiChild = True
        ' ListMarkToMarket must be set before the form loads. The next line sets ProfileVisible on
        ' the list that the control now holds, taking the value from gblnProfiles.
        Me.ctlMarkToMarket.ListMarkToMarket = Me.mobjListMarkToMarket
        Me.ctlMarkToMarket.ListMarkToMarket.ProfileVisible = gblnProfiles
    End Sub

    Public Sub ParentFormClosing()
        Me.Close()
    End Sub
End Class
