' Shows a report whose URL is built once on load from fixed constants and the current login
' details. Load reads the OpenReportsInBrowser setting and then builds the URL, so OpenReport must
' run after Load. OpenReport either shows the URL in the embedded browser or launches it
' externally and closes the form.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Diagnostics
Imports GUI.Controls

Public Class frmReportStarMF
    Inherits GUI.cmpForm
    Dim mstrReportUrl As String
    Dim mblnOpenReportsInBrowser As Boolean
    Private Sub frmReportInsurance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim appReader As New System.Configuration.AppSettingsReader
        Try
            ' If the setting is missing or not a Boolean, the error is logged and the flag stays
            ' False, so the embedded browser is used.
            mblnOpenReportsInBrowser = CBool(appReader.GetValue("OpenReportsInBrowser", GetType(System.Boolean)))
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmReportInsurance" & ex.Message)

        End Try
        GenerateUrl()

    End Sub

#Region "Public Functions"

    Public Sub OpenReport()
        If mblnOpenReportsInBrowser = False Then
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            ' In external mode the form has nothing left to show, so it closes right after
            ' launching.
            Process.Start(mstrReportUrl)
            Me.Close()
        End If
    End Sub

#End Region
#Region "Private Function"
    Private Sub GenerateUrl()
        Try
            ' The URL is appended in a fixed order: the base address, then each parameter name
            ' followed by its login value.
            mstrReportUrl &= GUI.Constants.WEB_STARMF_REPORT
            mstrReportUrl &= GUI.Constants.WEB_STARMF_REPORT_PARAM1
            mstrReportUrl &= gobjUtilityLoginDetails.LoginKeyValue
            mstrReportUrl &= GUI.Constants.WEB_STARMF_REPORT_PARAM2
            mstrReportUrl &= gobjUtilityLoginDetails.UserLoginId
            ' The third parameter is optional, so the user id is added only when its constant is
            ' non-empty.
            If Not String.IsNullOrEmpty(GUI.Constants.WEB_STARMF_REPORT_PARAM3) Then
                mstrReportUrl &= GUI.Constants.WEB_STARMF_REPORT_PARAM3
                mstrReportUrl &= gobjUtilityLoginDetails.UserId
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("There was some error generating the report URL from frmReportStarMF" & ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region
    Private Sub frmReportInsurance_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

End Class
