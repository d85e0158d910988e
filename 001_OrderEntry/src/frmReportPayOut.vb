' Builds the payout report address when the form loads, then shows it in the form's web browser
' control or in an external handler, as the OpenReportsInBrowser setting chooses. The address
' starts with a scheme picked by gblnSecureConnection, followed by the configured report host or
' the current server. Up to three name and value pairs from the logged-in user's details come
' after that.
Imports System.Configuration
Imports Infrastructure
Imports GUI.Constants

Public Class frmReportPayOut
   Inherits GUI.cmpForm

#Region "Variables "

   Private mstrReportUrl As String
   Private mblnOpenReportsInBrowser As Boolean

#End Region

#Region "Methods"
   ''' <summary>
   ''' A missing or unreadable setting is only logged and leaves the flag False, so the embedded
   ''' browser is used.
   ''' </summary>
   Private Sub frmReportPayOut_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
      Dim appSetReader As AppSettingsReader = New AppSettingsReader()
      Try
         mblnOpenReportsInBrowser = appSetReader.GetValue("OpenReportsInBrowser", GetType(System.Boolean))
      Catch exp As Exception
         Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmReportOtherServices" & exp.Message)
      End Try

      Call GenerateUrl()
   End Sub

   Public Sub OpenReport()
      If (mblnOpenReportsInBrowser = False) Then
         Me.Cursor = Cursors.WaitCursor
         ctlWebBrowser.Navigate(mstrReportUrl)
         Me.Cursor = Cursors.Default
      Else
         ' The address goes to the shell's default handler, and the form closes because it has
         ' nothing left to show.
         System.Diagnostics.Process.Start(mstrReportUrl)
         Me.Close()
      End If
   End Sub

   Private Sub GenerateUrl()
      If WEB_PAYOUT_REPORT.Trim.Length > 0 Then
         If gblnSecureConnection Then
            mstrReportUrl = "https://" & WEB_PAYOUT_REPORT
         Else
            mstrReportUrl = "http://" & WEB_PAYOUT_REPORT
         End If
      Else
         If gblnSecureConnection Then
            mstrReportUrl = "https://" & _
                              HTTPRequestHelper.HTTPHelper.ServerCurrent
         Else
            mstrReportUrl = "http://" & _
                              HTTPRequestHelper.HTTPHelper.ServerCurrent
         End If
      End If

      ' Each pair is added only when its name constant is not blank after trimming, and its value
      ' follows the name directly. A blank PARAM2 drops the login key as well, so PARAM3 becomes
      ' the first appended part.
      If WEB_PAYOUT_REPORT_PARAM2.Trim <> "" Then
         mstrReportUrl += WEB_PAYOUT_REPORT_PARAM2
         mstrReportUrl += gobjUtilityLoginDetails.LoginKeyValue
      End If

      If WEB_PAYOUT_REPORT_PARAM3.Trim <> "" Then
         mstrReportUrl += WEB_PAYOUT_REPORT_PARAM3
         mstrReportUrl &= gobjUtilityLoginDetails.UserId
      End If

      If WEB_PAYOUT_REPORT_PARAM4.Trim <> "" Then
         mstrReportUrl += WEB_PAYOUT_REPORT_PARAM4
         mstrReportUrl += gobjUtilityLoginDetails.UserBackOfficeId
      End If
   End Sub

   Private Sub frmReportPayOut_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
      If (e.KeyCode = System.Windows.Forms.Keys.Escape) Then
         Me.Close()
      End If
   End Sub
#End Region

End Class
