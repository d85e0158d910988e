''' <summary>
''' Form whose master check box copies its checked state onto every item of the lvwFields list,
''' checking or unchecking all fields at once.
''' </summary>
Public Class MarketWatchLegInfo

#Region "Constructor and Destructor Part"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Control Event Handlers Part"

    Private Sub chkMark_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMark.CheckedChanged

        Dim plstvwitemSecurity As ListViewItem

        ' Setting Checked on each item also raises the list view's own item-check events once per
        ' item.
        For Each plstvwitemSecurity In Me.lvwFields.Items
            plstvwitemSecurity.Checked = chkMark.Checked
        Next plstvwitemSecurity

    End Sub

#End Region

End Class
