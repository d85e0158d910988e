''' <summary>
''' Shows a splash form whose background colour is made transparent, and reveals the on-web label
''' only when the product title contains either of two markers; the Tick handler closes the form.
''' </summary>
Public NotInheritable Class SplashScreen1
    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TransparencyKey = Me.BackColor
        Me.Panel1.BackColor = Me.BackColor

        If GUI.Constants.MY_TITLE.Contains("BOLTPlusOnWeb") OrElse GUI.Constants.MY_TITLE.Contains("BOW2") Then
            lblOnWeb.Visible = True
        Else
            lblOnWeb.Visible = False
        End If

    End Sub

    Private Sub objTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
End Class
