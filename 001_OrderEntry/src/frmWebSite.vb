' Shows the site address from GUI.Constants.WEB_SITE in the embedded browser, or hands it to the
' system and closes, depending on the OpenReportsInBrowser setting. Load fills both the address
' and the flag, so OpenReport must follow it.
Imports System.Configuration
Imports GUI
Imports Infrastructure.Logger

Public Class frmWebSite

    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean

    Private Sub frmWebSite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim appSettings As AppSettingsReader = New AppSettingsReader()
        Try
            ' A missing or unparsable setting is logged and leaves the flag False, so reports then
            ' open in the embedded control.
            mblnOpenReportsInBrowser = CBool(appSettings.GetValue("OpenReportsInBrowser", GetType(Boolean)))
        Catch ex As Exception
            WriteLog("There was some error fetching OpenReportsInBrowser from config file " & _
                     "from frmReportOtherServices" & ex.Message)
        End Try

        GenerateUrl()
    End Sub

#Region "Open Reports"
    Public Sub OpenReport()
        If Not mblnOpenReportsInBrowser Then
            Me.Cursor = Cursors.WaitCursor
            Me.ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            ' The shell opens the address with its default handler, leaving this form unused,
            ' hence the close.
            Process.Start(mstrReportUrl)
            Me.Close()
        End If
    End Sub

#End Region

#Region "Generate a Url"
    Private Sub GenerateUrl()
        mstrReportUrl = GUI.Constants.WEB_SITE
    End Sub
#End Region

End Class
