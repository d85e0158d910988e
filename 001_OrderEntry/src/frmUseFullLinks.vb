Option Explicit On
Public Class frmUseFullLinks
    Dim mstrURL As String

    ''' <summary>
    ''' Private, so callers must supply address and title.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Sub New(ByVal pstrURL As String, ByVal pstrTitle As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        mstrURL = pstrURL
        Me.Text = pstrTitle
    End Sub

    ''' <summary>
    ''' Activated fires on every refocus, so returning to this window reloads mstrURL and loses the
    ''' current page.
    ''' </summary>
    Private Sub frmUseFullLinks_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.Cursor = Cursors.WaitCursor
        ctlWebBrowser.Navigate(mstrURL)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmUseFullLinks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
