' Shows the funds report page, either in the form's embedded browser or in the system's default
' browser. The Load handler builds the base address and reads the browser preference, then
' GenerateUrl completes the address. OpenReport relies on both, so it must run after the form has
' loaded.
Imports System.Windows.Forms
Imports System.Configuration

Public Class frmELRANIXFunds
    Inherits GUI.cmpForm

    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmELRANIXFunds_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' If reading OpenReportsInBrowser fails, the error is only logged and the flag stays
        ' False, so reports open in the embedded browser.
        Dim objAppReader As New AppSettingsReader
        Try
            If gblnSecureConnection = True Then
                mstrReportUrl = "https://" + HTTPRequestHelper.HTTPHelper.ServerCurrent + "/"
            Else
                mstrReportUrl = "http://" & HTTPRequestHelper.HTTPHelper.ServerCurrent & "/"
            End If

            mblnOpenReportsInBrowser = CType(objAppReader.GetValue("OpenReportsInBrowser", GetType(Boolean)), Boolean)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmELRANIXFunds" & ex.Message)
        End Try
        GenerateUrl()
    End Sub

    Public Sub OpenReport()
        If mblnOpenReportsInBrowser = False Then
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            System.Diagnostics.Process.Start(mstrReportUrl)
            Me.Close()
        End If
    End Sub

    Private Sub GenerateUrl()
        If GUI.Constants.WEB_ELRANIX_FUNDS.Trim.Length > 0 Then
            mstrReportUrl = mstrReportUrl & GUI.Constants.WEB_ELRANIX_FUNDS
        End If
        mstrReportUrl = mstrReportUrl & gobjUtilityConnParameters.LoginKeyValue
    End Sub
    Private Sub frmELRANIXFunds_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmELRANIXFunds_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

End Class
