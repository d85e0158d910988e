' Lets the user open a zipped admin manual or user manual by passing its web address to the
' operating system, and closes the form on the Close button or on Escape.
Imports System.Windows.Forms
Imports RecordSplitter
Imports CommonDialog

Public Class frmDownloadProductHelp

    Private Sub btnDownloadAdminManual_Click(sender As Object, e As System.EventArgs) Handles btnDownloadAdminManual.Click
        ' Process.Start hands the address to the operating system, which opens it with whatever
        ' handler is registered. Any failure to launch is raised as an exception and shown in a
        ' message box, so the form stays open.
        Try
            System.Diagnostics.Process.Start("http://www.manuals.example/downloads1/BOW_AdminManual.zip")
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error in Download : " & ex.Message, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
        ' The cursor is reset whether or not the launch succeeded.
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub btnDownloadUserManual_Click(sender As System.Object, e As System.EventArgs) Handles btnDownloadUserManual.Click
        Try
            System.Diagnostics.Process.Start("http://www.manuals.example/downloads1/BOW_Manual.zip")
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error in Download : " & ex.Message, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub frmDownloadProductHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Marking the key press as handled stops Escape from being passed on after the form has begun
    ''' closing.
    ''' </summary>
    Private Sub frmDownloadProductHelp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            e.Handled = True
            Me.Close()
        End If
    End Sub


    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape is also checked here as well as in KeyPress, so whichever key event reaches the form
    ''' closes it.
    ''' </summary>
    Private Sub frmDownloadProductHelp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()

        End If
    End Sub

End Class
