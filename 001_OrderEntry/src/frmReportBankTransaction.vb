' Builds a bank-transaction report URL for the logged-in user and shows it either in the form's
' embedded browser or through the system's default handler. Load reads the OpenReportsInBrowser
' setting and then builds the URL, so OpenReport relies on Load having run first.
Imports GUI
Imports System.Configuration
Imports Infrastructure
Imports System.Web


Public Class frmReportBankTransaction

    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean

    Private Sub frmReportBankTransaction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objAappreader As New AppSettingsReader

        Try
            ' If the setting is missing or unreadable, the error is logged and the flag stays
            ' False, so reports open in the embedded browser.
            mblnOpenReportsInBrowser = objAappreader.GetValue("OpenReportsInBrowser", GetType(Boolean))
        Catch ex As Exception
            Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmELRANIXStocks" & ex.Message)
        End Try
        GenerateUrl()

    End Sub

    Public Sub OpenReport()
        If (mblnOpenReportsInBrowser = False) Then
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            ' Hands the URL to the shell, which opens it in the default browser, and then closes
            ' this form because it has nothing to show.
            Process.Start(mstrReportUrl)
            Me.Close()
        End If

    End Sub

    Private Sub GenerateUrl()
        Try
            If gblnSecureConnection = True Then
                mstrReportUrl = "https://" + HTTPRequestHelper.HTTPHelper.ServerCurrent + "/"
            Else
                mstrReportUrl = "http://" + HTTPRequestHelper.HTTPHelper.ServerCurrent + "/"
            End If

            mstrReportUrl = mstrReportUrl + GUI.Constants.WEB_BANK_TRANSACTION_REPORT
            mstrReportUrl = mstrReportUrl + GUI.Constants.WEB_BANKTRANSACTION_REPORT_PARAM1
            mstrReportUrl = mstrReportUrl + GUI.Constants.WEB_BANKTRANSACTION_REPORT_PARAM2

            ' With IVRS configured, the back-office id comes from the IVRS login and the user type
            ' below is fixed at "1"; otherwise both come from the login details.
            If gblnIVRS_Configured = False Then
                mstrReportUrl = mstrReportUrl + gobjUtilityLoginDetails.UserBackOfficeId
            Else
                mstrReportUrl = mstrReportUrl + LoginBackOfficeIdControl.BackOffice.IVRS_LoginId
            End If

            mstrReportUrl = mstrReportUrl + GUI.Constants.WEB_BANKTRANSACTION_REPORT_PARAM3
            mstrReportUrl = mstrReportUrl + gobjUtilityLoginDetails.LoginKeyValue
            mstrReportUrl = mstrReportUrl + GUI.Constants.WEB_BANKTRANSACTION_REPORT_PARAM4


            If gblnIVRS_Configured = False Then
                mstrReportUrl = mstrReportUrl + gobjUtilityLoginDetails.UserType
            Else
                mstrReportUrl = mstrReportUrl + "1"
            End If
        Catch ex As Exception
            ' On failure, mstrReportUrl keeps whatever part was built before the exception.
            Logger.WriteLog("There was some error generating the report URL from frmReportBankTransaction" & ex.Message)
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub frmReportBankTransaction_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

End Class
