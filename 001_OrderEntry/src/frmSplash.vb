''' <summary>
''' If Splash.JPG exists in the startup folder, a copy scaled to the panel's display area becomes
''' its background, and disposing the source releases the file.
''' </summary>
Public Class frmSplash

    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If System.IO.File.Exists(Application.StartupPath & "\Splash.JPG") Then
                Using srcImage As New Bitmap(Application.StartupPath & "\Splash.JPG")
                    pnlmain.BackgroundImage = New Bitmap(srcImage, pnlmain.DisplayRectangle.Width, pnlmain.DisplayRectangle.Height)
                End Using
        End If
    End Sub


End Class
