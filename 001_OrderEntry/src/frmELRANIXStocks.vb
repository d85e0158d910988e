' Shows the stocks report page the same way the funds form does. Load builds the base address and
' reads the browser preference, GenerateUrl adds the page path and login key, and OpenReport then
' shows the finished address, so it needs the form loaded first.
Imports System.Configuration

Public Class frmELRANIXStocks
    Inherits GUI.cmpForm

    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmELRANIXStocks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objAppReader As New AppSettingsReader
        Try
            If gblnSecureConnection = True Then
                mstrReportUrl = "https://" + HTTPRequestHelper.HTTPHelper.ServerCurrent + "/"
            Else
                mstrReportUrl = "http://" & HTTPRequestHelper.HTTPHelper.ServerCurrent & "/"
            End If

            mblnOpenReportsInBrowser = CType(objAppReader.GetValue("OpenReportsInBrowser", GetType(Boolean)), Boolean)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmELRANIXStocks" & ex.Message)
        End Try
        ' This call sits outside the Try, so the address is still completed even when reading the
        ' configuration fails.
        GenerateUrl()
    End Sub
    Private Sub GenerateUrl()
        If GUI.Constants.WEB_ELRANIX_STOCKS.Trim.Length > 0 Then
            mstrReportUrl = mstrReportUrl & GUI.Constants.WEB_ELRANIX_STOCKS
        End If
        mstrReportUrl = mstrReportUrl & gobjUtilityConnParameters.LoginKeyValue
    End Sub

    Private Sub frmELRANIXStocks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Public Sub OpenReport()
        If mblnOpenReportsInBrowser = False Then
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            ' Hands the address to the default browser and closes this form, leaving its embedded
            ' browser unused.
            System.Diagnostics.Process.Start(mstrReportUrl)
            Me.Close()
        End If

    End Sub

End Class
