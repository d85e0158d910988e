' Builds the other-services report address once, when the form loads, from the fixed site and
' report constants plus the login key held by gobjUtilityConnParameters. The load handler reads
' OpenReportsInBrowser before it builds the address. OpenReport then either shows the address in
' the form's web browser control or hands it to the shell and closes the form.
Imports System.Configuration
Imports Infrastructure
Imports GUI.Constants

Public Class frmReportOtherServices
   Inherits GUI.cmpForm

#Region "Variables "

   Private mstrReportUrl As String
   Private mblnOpenReportsInBrowser As Boolean

#End Region

#Region "Methods"
   ''' <summary>
   ''' If the setting is missing or cannot be read as a Boolean, the error is only logged and the
   ''' flag keeps its default of False, so the report opens in the embedded browser.
   ''' </summary>
   Private Sub frmReportOtherServices_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
      Dim appSetReader As AppSettingsReader = New AppSettingsReader()
      Try
         mblnOpenReportsInBrowser = appSetReader.GetValue("OpenReportsInBrowser", GetType(System.Boolean))
      Catch exp As Exception
         Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmReportOtherServices" & exp.Message)
      End Try

      Call GenerateUrl()
   End Sub

   ''' <summary>
   ''' Uses mstrReportUrl as the load handler left it, so this must run after the form has loaded.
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

   ''' <summary>
   ''' Nothing here is conditional, so the address always ends with the login key.
   ''' </summary>
   Private Sub GenerateUrl()
      mstrReportUrl = WEB_SITE

      mstrReportUrl += WEB_OTHER_SERVICES_REPORT
      mstrReportUrl += WEB_OTHER_SERVICES_REPORT_PARAM1_VALUES


      mstrReportUrl += WEB_OTHER_SERVICES_REPORT_PARAM2
      mstrReportUrl += gobjUtilityConnParameters.LoginKeyValue
   End Sub

   Private Sub frmReportOtherServices_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
      If (e.KeyCode = System.Windows.Forms.Keys.Escape) Then
         Me.Close()
      End If
   End Sub
#End Region

End Class
