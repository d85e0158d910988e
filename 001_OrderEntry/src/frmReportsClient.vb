' Shows the client report through a URL built on load from the secure-connection flag, configured
' constants and the current login details. Load reads the OpenReportsInBrowser setting before
' building the URL, so OpenReport depends on Load having run. OpenReport then either navigates the
' embedded browser or launches the URL externally and closes the form.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Diagnostics
Imports GUI.Controls

Imports HTTPRequestHelper


Public Class frmReportsClient
    Inherits GUI.cmpForm
    Dim mstrReportUrl As String
    Dim mblnOpenReportsInBrowser As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Event Section"

    Private Sub frmReportsClient_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim appReader As New System.Configuration.AppSettingsReader
        Try
            ' A missing or invalid setting is logged and leaves the flag False, so the embedded
            ' browser is used.
            mblnOpenReportsInBrowser = CBool(appReader.GetValue("OpenReportsInBrowser", GetType(System.Boolean)))
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmReportOtherServices" & ex.Message)

        End Try
        GenerateUrl()

    End Sub

#End Region
#Region "Public Functions"

    Public Sub OpenReport()
        If mblnOpenReportsInBrowser = False Then
            Me.Cursor = Cursors.WaitCursor
            Try
                ' The optional Navigate arguments are passed as Nothing, and any navigation
                ' exception is swallowed so the cursor is always reset afterwards.
                Dim args As Object = Nothing
                ctlWebBrowser1.Navigate(mstrReportUrl, args, args, args, args)
            Catch ex As Exception
            End Try
            Me.Cursor = Cursors.Default
        Else
            Process.Start(mstrReportUrl)
            Me.Close()
        End If
    End Sub

#End Region
#Region "Private Function"
    Private Sub GenerateUrl()
        Try
            If GUI.Constants.WEB_CLIENT_REPORT.Trim.Length > 0 Then
                If gblnSecureConnection Then
                    mstrReportUrl = "https://" & GUI.Constants.WEB_CLIENT_REPORT
                Else
                    mstrReportUrl = "http://" & GUI.Constants.WEB_CLIENT_REPORT
                End If
            Else
                If gblnSecureConnection Then
                    mstrReportUrl = "https://" & HTTPHelper.ServerCurrent
                Else
                    mstrReportUrl = "http://" & HTTPHelper.ServerCurrent
                End If
            End If
            ' Each parameter name and its login value are added only when that parameter constant
            ' is not blank, so either can be dropped on its own.
            If GUI.Constants.WEB_CLIENT_REPORT_PARAM1.Trim <> "" Then
                mstrReportUrl &= GUI.Constants.WEB_CLIENT_REPORT_PARAM1
                mstrReportUrl &= gobjUtilityLoginDetails.LoginKeyValue
            End If
            If GUI.Constants.WEB_CLIENT_REPORT_PARAM2.Trim <> "" Then
                mstrReportUrl &= GUI.Constants.WEB_CLIENT_REPORT_PARAM2
                mstrReportUrl &= gobjUtilityLoginDetails.UserId
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("There was some error generating the report URL from frmReportsClient" & ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region
    Private Sub frmReportsClient_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

End Class
