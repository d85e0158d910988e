' Builds the admin report address when the form loads and opens it in the form's web browser
' control or through the shell, according to OpenReportsInBrowser. The scheme comes from
' gblnSecureConnection and is placed before either the configured admin host or the current
' server. At most two parameters follow: the login key and the user id. Errors while building are
' logged inside GenerateUrl, so loading continues.
Imports System.Configuration
Imports Infrastructure
Imports GUI.Constants

Public Class frmReportsAdmin
   Inherits GUI.cmpForm

#Region "Variables "

   Private mstrReportUrl As String
   Private mblnOpenReportsInBrowser As Boolean

#End Region

#Region "Methods"
   ''' <summary>
   ''' An unreadable setting is logged and leaves the flag False, which keeps the report in the
   ''' embedded browser.
   ''' </summary>
   Private Sub frmReportsAdmin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
      Dim appSetReader As AppSettingsReader = New AppSettingsReader()
      Try
         mblnOpenReportsInBrowser = appSetReader.GetValue("OpenReportsInBrowser", GetType(System.Boolean))
      Catch exp As Exception
         Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmReportOtherServices" & exp.Message)
      End Try

      Call GenerateUrl()
   End Sub

   ''' <summary>
   ''' Depends on mstrReportUrl from the load handler, so calling it before Load would navigate to
   ''' no address.
   ''' </summary>
   Public Sub OpenReport()
      If (mblnOpenReportsInBrowser = False) Then
         Me.Cursor = Cursors.WaitCursor
         ctlWebBrowser.Navigate(mstrReportUrl)
         Me.Cursor = Cursors.Default
      Else
         System.Diagnostics.Process.Start(mstrReportUrl)
         Me.Close()
      End If
   End Sub

   Private Sub GenerateUrl()
      Try
         ' The scheme is always added here, so WEB_ADMIN_REPORT is expected without one. A blank
         ' value falls back to the current server.
         If WEB_ADMIN_REPORT.Trim.Length > 0 Then
            If gblnSecureConnection Then
               mstrReportUrl = "https://" & WEB_ADMIN_REPORT
            Else
               mstrReportUrl = "http://" & WEB_ADMIN_REPORT
            End If
         Else
            If gblnSecureConnection Then
               mstrReportUrl = "https://" & HTTPRequestHelper.HTTPHelper.ServerCurrent
            Else
               mstrReportUrl = "http://" & HTTPRequestHelper.HTTPHelper.ServerCurrent
            End If
         End If

         ' Unlike the other report forms, the first parameter here carries the login key and the
         ' second carries the user id. Each is appended only when its name constant is non-blank.
         If WEB_ADMIN_REPORT_PARAM1.Trim <> "" Then
            mstrReportUrl += WEB_ADMIN_REPORT_PARAM1


            mstrReportUrl += gobjUtilityLoginDetails.LoginKeyValue
         End If

         If WEB_ADMIN_REPORT_PARAM2.Trim <> "" Then
            mstrReportUrl += WEB_ADMIN_REPORT_PARAM2
            mstrReportUrl &= gobjUtilityLoginDetails.UserId
         End If

      Catch ex As Exception
         ' Any error stops the build with the address as far as it got.
         Logger.WriteLog("There was some error generating the report URL from frmReportsAdmin" & ex.Message)
         ' Puts the cursor back to the default so a failure does not leave the wait cursor
         ' showing.
         Me.Cursor = Cursors.Default
      End Try
   End Sub

   Private Sub frmReportsAdmin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
      If (e.KeyCode = System.Windows.Forms.Keys.Escape) Then
         Me.Close()
      End If
   End Sub
#End Region


End Class
