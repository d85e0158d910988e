' Builds a report address from configuration and login details when the form loads, then shows it
' in the form's embedded browser or the system's default browser. OpenReport relies on Load having
' already run GenerateUrl to fill mstrReportUrl.
Imports HTTPRequestHelper.HTTPHelper
Imports Infrastructure

Public Class frmExchangeAdminReport
    Inherits GUI.cmpForm


#Region "Variables definition"

    Private mstrReportUrl As String

    Private mblnOpenReportsInBrowser As Boolean
    Dim lobjAppReader As New System.Configuration.AppSettingsReader
    Dim o As Object = Nothing

#End Region


    Private Sub frmReportsClient_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' If the key is missing or not a Boolean, the error is logged and the flag stays
            ' False, so reports open in the embedded browser.
            mblnOpenReportsInBrowser = lobjAppReader.GetValue("OpenReportsInBrowser", GetType(Boolean))
        Catch ex As Exception
            Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmReportOtherServices" + ex.Message)
        End Try
        GenerateUrl()
    End Sub

    Public Sub OpenReport()
        If Not mblnOpenReportsInBrowser Then
                Me.Cursor = Cursors.WaitCursor
                ctlWebBrowser1.Navigate(mstrReportUrl)
                Me.Cursor = Cursors.Default
        Else
            ' The shell opens the address in the default browser, and the form closes because it
            ' has nothing left to show.
            System.Diagnostics.Process.Start(mstrReportUrl)
            Me.Close()
        End If

    End Sub

    Private Sub GenerateUrl()
        Try
            Dim Param1 As String = ""
            Dim Param2 As String = ""

            ' Both keys are read before the address is touched, so a missing key leaves
            ' mstrReportUrl unset rather than half built.
            Param1 = lobjAppReader.GetValue("WEB_EXCHANGE_REPORT_PARAM1", GetType(String))
            Param2 = lobjAppReader.GetValue("WEB_EXCHANGE_REPORT_PARAM2", GetType(String))

            If (modMDI.gblnSecureConnection = True) Then
                mstrReportUrl = "https://" + ServerCurrent
            Else
                mstrReportUrl = "http://" + ServerCurrent
            End If


            If Param1.Trim() <> "" Then
                mstrReportUrl = mstrReportUrl & Param1
                mstrReportUrl = mstrReportUrl & (gobjUtilityLoginDetails.LoginKeyValue)
            End If

            If Param2.Trim() <> "" Then
                mstrReportUrl = mstrReportUrl & Param2
                mstrReportUrl = mstrReportUrl & (gobjUtilityLoginDetails.UserLoginId)
            End If

        Catch ex As Exception
            Logger.WriteLog("There was some error generating the report URL from frmExchangeAdminReport" + ex.Message)
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmReportsClient_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
