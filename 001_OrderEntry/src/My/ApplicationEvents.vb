Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' MainProcess sets up the log and refuses a second instance; setLicense makes its check
        ''' before the main window is created.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            If Not modMDI.MainProcess() Then
                e.Cancel = True
                Exit Sub
            End If
            modMDI.setLicense()
        End Sub

    End Class

End Namespace
