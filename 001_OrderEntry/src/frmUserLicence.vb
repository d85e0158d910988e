''' <summary>
''' Prepares the form by calling ctlListUserLicence.Initialize when it first loads.
''' </summary>
Public Class frmUserLicence

    Private Sub frmUserLicence_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlListUserLicence.Initialize()
    End Sub
End Class
