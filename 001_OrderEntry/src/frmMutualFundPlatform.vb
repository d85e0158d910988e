''' <summary>
''' Displays a web report either inside the form's embedded browser control or in the system's
''' default browser. Load reads the OpenReportsInBrowser setting and then assembles the report
''' address once, from GUI constants plus the logged-in user's key and trading code. OpenReport uses
''' that stored address, so it has to be called after Load has run. Pressing Escape closes the form.
''' </summary>
Public Class frmMutualFundPlatform
    Inherits GUI.cmpForm
    Dim mstrReportUrl As String

    Dim mblnOpenReportsInBrowser As Boolean

    Private Sub frmMutualFundPlatform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objAppReader As New System.Configuration.AppSettingsReader
        Try
            ' If the key is missing or is not a Boolean, the catch only logs it and the flag stays
            ' False, so reports open in the embedded browser.
            mblnOpenReportsInBrowser = objAppReader.GetValue("OpenReportsInBrowser", GetType(System.Boolean))
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmMutualFundPlatform" & ex.Message)
        End Try
        GenerateUrl()


    End Sub
    Public Sub OpenReport()

        If mblnOpenReportsInBrowser = False Then
            Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(mstrReportUrl)
            Cursor = Cursors.Default
        Else
            System.Diagnostics.Process.Start(mstrReportUrl)
            ' Once the address goes to the shell, this form has nothing left to show.
            Me.Close()
        End If


    End Sub

    Private Sub GenerateUrl()

        ' Parameter constants are appended exactly as stored, so any separator such as ? or & must
        ' be inside them; e.g. base B, PARAM1 "?u" and key 42 give B?u=42.
        If GUI.Constants.WEB_MF_PLATFORM_REPORT.Trim.Length > 0 Then
            mstrReportUrl = GUI.Constants.WEB_MF_PLATFORM_REPORT
            If GUI.Constants.WEB_MF_PLATFORM_REPORT_PARAM1.Trim <> "" Then
                mstrReportUrl &= GUI.Constants.WEB_MF_PLATFORM_REPORT_PARAM1
                mstrReportUrl &= "=" & gobjUtilityLoginDetails.LoginKeyValue
            End If
            If GUI.Constants.WEB_MF_PLATFORM_REPORT_PARAM2.Trim <> "" Then
                mstrReportUrl &= GUI.Constants.WEB_MF_PLATFORM_REPORT_PARAM2
                mstrReportUrl &= "=" & "T" & gstrExchLimitTrdCd
            End If
            If GUI.Constants.WEB_MF_PLATFORM_REPORT_PARAM3.Trim <> "" Then
                mstrReportUrl &= GUI.Constants.WEB_MF_PLATFORM_REPORT_PARAM3
            End If
        Else
            CommonDialog.MyMessage.Show("Mandatory Parameter 'URL' Missing.", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub

    Private Sub frmMutualFundPlatform_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
