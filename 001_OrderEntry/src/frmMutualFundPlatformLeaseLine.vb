''' <summary>
''' Lease-line counterpart of frmMutualFundPlatform, built from the WEB_MFLL_ constants. Load reads
''' OpenReportsInBrowser and then builds the report address from those constants, the user's login
''' key and the trading code. OpenReport later either navigates the embedded browser to that address
''' or launches it externally and closes the form, so it depends on Load having run first.
''' </summary>
Public Class frmMutualFundPlatformLeaseLine
    Inherits GUI.cmpForm
    Dim mstrReportUrl As String

    Dim mblnOpenReportsInBrowser As Boolean

    Private Sub frmMutualFundPlatformLeaseLine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objAppReader As New System.Configuration.AppSettingsReader
        Try
            ' A failed read is logged and leaves the flag False, which selects the embedded
            ' browser.
            mblnOpenReportsInBrowser = objAppReader.GetValue("OpenReportsInBrowser", GetType(System.Boolean))
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmMutualFundPlatformLeaseLine" & ex.Message)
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
            Me.Close()
        End If


    End Sub

    Private Sub GenerateUrl()

        ' When the base constant is blank, a message is shown, no parameters are added and
        ' mstrReportUrl stays unset.
        If GUI.Constants.WEB_MFLL_PLATFORM_REPORT.Trim.Length > 0 Then
            mstrReportUrl = GUI.Constants.WEB_MFLL_PLATFORM_REPORT
            If GUI.Constants.WEB_MFLL_PLATFORM_REPORT_PARAM1.Trim <> "" Then
                mstrReportUrl &= GUI.Constants.WEB_MFLL_PLATFORM_REPORT_PARAM1
                mstrReportUrl &= "=" & gobjUtilityLoginDetails.LoginKeyValue
            End If
            If GUI.Constants.WEB_MFLL_PLATFORM_REPORT_PARAM2.Trim <> "" Then
                mstrReportUrl &= GUI.Constants.WEB_MFLL_PLATFORM_REPORT_PARAM2
                ' The trading code is sent with a T prefix, e.g. code 123 becomes T123; PARAM3
                ' below is appended with no value.
                mstrReportUrl &= "=" & "T" & gstrExchLimitTrdCd
            End If
            If GUI.Constants.WEB_MFLL_PLATFORM_REPORT_PARAM3.Trim <> "" Then
                mstrReportUrl &= GUI.Constants.WEB_MFLL_PLATFORM_REPORT_PARAM3
            End If
        Else
            CommonDialog.MyMessage.Show("Mandatory Parameter 'URL' Missing.", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handles this form's own KeyDown, and Escape closes the form.
    ''' </summary>
    Private Sub frmMutualFundPlatform_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
