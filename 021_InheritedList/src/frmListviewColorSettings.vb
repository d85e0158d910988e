Imports Infrastructure
Imports MyColorConfiguration
''' <summary>
''' This form creates an instance of ColorSettingInfoTemp User control
''' </summary>
Public Class frmListviewColorSettings
    Private Sub frmListviewColorSettings_Load(sender As Object, e As EventArgs) Handles Me.Load


    End Sub

    ''' <summary>
    ''' Closes The Form 
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves The Settings And Closes The Form When They Are Valid
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            csitMain.SaveSettings()

            ' The validity flag is read after SaveSettings so it reflects this attempt; when
            ' invalid the form stays open for correction.
            If csitMain.pblnColorSetValidate Then Me.Close()

        Catch ex As Exception
            Logger.WriteLog("Error In SaveSetting : " & ex.Message)
        End Try
    End Sub
    
    ''' <summary>
    ''' Escape Key Handler 
    ''' </summary>
    Private Sub frmListviewColorSettings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Works while a child control has focus because the designer sets KeyPreview.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
