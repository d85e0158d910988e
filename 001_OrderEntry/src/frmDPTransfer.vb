' Builds a transfer-page web address from the current server, login details and IVRS setting, then
' shows it in the form's embedded browser or hands it to an external process. Load reads the
' browser setting and fills mstrReportUrl, so OpenReport should run only after Load.
Imports System.IO
Imports System.Xml.XPath
Imports System.Configuration

Imports GUI.Constants
Imports Infrastructure
Imports LoginBackOfficeIdControl


Public Class frmDPTransfer

    ''' <summary>
    ''' Unset until Load calls GenerateUrl.
    ''' </summary>
    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean


    Private Sub frmDPTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oAppSettingReader As New System.Configuration.AppSettingsReader
        Try
            ' If the setting is missing or not a Boolean, the catch logs it and the flag keeps its
            ' default False, so the embedded browser is used.
            mblnOpenReportsInBrowser = CType(oAppSettingReader.GetValue("OpenReportsInBrowser", GetType(System.Boolean)), Boolean)
        Catch ex As Exception

            Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmDPTransfer " & ex.Message)


        End Try
        GenerateUrl()


    End Sub
    Public Sub OpenReport()
        If mblnOpenReportsInBrowser = False Then
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            ' The form closes because the address opens outside it.
            Process.Start(mstrReportUrl)
            Me.Close()
        End If
    End Sub

    Private Sub GenerateUrl()
        If gblnSecureConnection Then
            mstrReportUrl = "https://" & HTTPRequestHelper.HTTPHelper.ServerCurrent & "/"
        Else
            mstrReportUrl = "http://" & HTTPRequestHelper.HTTPHelper.ServerCurrent & "/"
        End If
        mstrReportUrl &= WEB_DP_TRANSFER
        mstrReportUrl &= WEB_DP_TRANSFER_PARAM1 & WEB_DP_TRANSFER_PARAM2
        ' With IVRS configured, the IVRS login id replaces the back office id, and user type
        ' becomes "1".
        If gblnIVRS_Configured = False Then
            mstrReportUrl &= gobjUtilityLoginDetails.UserBackOfficeId
        Else
            mstrReportUrl &= BackOffice.IVRS_LoginId
        End If

        mstrReportUrl &= WEB_DP_TRANSFER_PARAM3 & gobjUtilityLoginDetails.LoginKeyValue
        mstrReportUrl &= WEB_DP_TRANSFER_PARAM4
        If gblnIVRS_Configured = False Then
            mstrReportUrl &= gobjUtilityLoginDetails.UserType
        Else
            mstrReportUrl &= "1"
        End If


    End Sub

End Class
