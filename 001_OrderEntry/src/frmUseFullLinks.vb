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
    ''' Shown fires only on first display, so returning to this window keeps the
    ''' current page.
    ''' </summary>
    Private Sub frmUseFullLinks_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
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
