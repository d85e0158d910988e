' Builds the portfolio report address when the form loads, then shows it in the form's web browser
' control or hands it to the shell, according to OpenReportsInBrowser. The address starts with
' either the configured report address or the current server. The fixed parameter text follows,
' and then up to three optional name and value pairs built from the logged-in user's login key,
' user id and back-office id.
Imports System.Configuration
Imports Infrastructure
Imports GUI.Constants

Public Class frmReportPortFolio
   Inherits GUI.cmpForm

#Region "Variables "

   Private mstrReportUrl As String
   Private mblnOpenReportsInBrowser As Boolean

#End Region

#Region "Methods"
   ''' <summary>
   ''' If reading the setting fails, the error is logged and the flag stays False, so the report is
   ''' shown inside the form.
   ''' </summary>
   Private Sub frmReportPortFolio_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
      Dim appSetReader As AppSettingsReader = New AppSettingsReader()
      Try
         mblnOpenReportsInBrowser = appSetReader.GetValue("OpenReportsInBrowser", GetType(System.Boolean))
      Catch exp As Exception
         Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmReportOtherServices" & exp.Message)
      End Try

      Call GenerateUrl()
   End Sub

   ''' <summary>
   ''' Reads the address the load handler built, so it is only meaningful after Load has run.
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
      ' A configured address is used as is and must include its own scheme. The fallback uses
      ' https when gblnSecureConnection is set, otherwise http.
      If (WEB_PORTFOLIO_REPORT.Trim.Length > 0) Then
         mstrReportUrl = WEB_PORTFOLIO_REPORT
      Else
         mstrReportUrl = If(gblnSecureConnection, "https://", "http://") & _
                              HTTPRequestHelper.HTTPHelper.ServerCurrent
      End If


      ' This fixed text is appended in every case, whichever base address was chosen above.
      mstrReportUrl += WEB_PORTFOLIO_REPORT_PARAM1_VALUES

      ' Each optional pair is added only when its name constant is non-blank, and the value is
      ' appended straight after its name. Skipping one pair leaves the others unaffected.
      If WEB_PORTFOLIO_REPORT_PARAM2.Trim <> "" Then
         mstrReportUrl += WEB_PORTFOLIO_REPORT_PARAM2
         mstrReportUrl += gobjUtilityLoginDetails.LoginKeyValue
      End If

      If WEB_PORTFOLIO_REPORT_PARAM3.Trim <> "" Then
         mstrReportUrl += WEB_PORTFOLIO_REPORT_PARAM3
         mstrReportUrl &= gobjUtilityLoginDetails.UserId
      End If

      If WEB_PORTFOLIO_REPORT_PARAM4.Trim <> "" Then
         mstrReportUrl += WEB_PORTFOLIO_REPORT_PARAM4
         mstrReportUrl += gobjUtilityLoginDetails.UserBackOfficeId
      End If

   End Sub

   Private Sub frmReportPortFolio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
      If (e.KeyCode = System.Windows.Forms.Keys.Escape) Then
         Me.Close()
      End If
   End Sub
#End Region

End Class
