' Builds a single sign-on report URL from configured parts and shows it either in the form's
' embedded browser or through the system's default handler. On load, the browser choice is read
' from the config file and GenerateUrl fills mstrReportUrl. OpenReport then uses that URL, so it
' must run after the form has loaded.
Imports System.Configuration
Imports Infrastructure
Imports CommonDialog

Public Class frmSingleSignOn

    'Following field Added of IVRS Configuration
    Private mstrReportUrl As String

    'following new variable is added for Open report in Browser Option
    Private mblnOpenReportsInBrowser As Boolean

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call'
        IS_OpenInTab = False
    End Sub

    Private Sub frmMutualFundPlatform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim lobjAppSettingReader As New AppSettingsReader()
        Try

            'Setting is fetched from config file for Open report in Browser
            mblnOpenReportsInBrowser = CBool(lobjAppSettingReader.GetValue("OpenReportsInBrowser", GetType(Boolean)))

        Catch lobjException As Exception
            Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmMutualFundPlatform" + lobjException.Message)
        End Try

        GenerateUrl()
    End Sub

    ''' <summary>
    ''' Embedded mode keeps the form open and shows a wait cursor while navigating; browser mode
    ''' hands the URL to the shell and closes this form.
    ''' </summary>
    Public Sub OpenReport()

        'Setting For Open Report in Browser
        If Not mblnOpenReportsInBrowser Then
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            Process.Start(mstrReportUrl)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' To generate IVRS url.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GenerateUrl()
        If GUI.Constants.WEB_SINGLE_SIGN_ON_LINK.Trim.Length > 0 Then
            mstrReportUrl = GUI.Constants.WEB_SINGLE_SIGN_ON_LINK

            If GUI.Constants.WEB_SINGLE_SIGN_ON_CLIENTCODE.Trim <> "" Then
                mstrReportUrl = mstrReportUrl & GUI.Constants.WEB_SINGLE_SIGN_ON_CLIENTCODE
                ' Uses the IVRS login when IVRS is configured, otherwise the utility user's login.
                If gblnIVRS_Configured Then
                    mstrReportUrl = mstrReportUrl & "=" & EncryptedClientCode(LoginBackOfficeIdControl.BackOffice.IVRS_LoginId)
                Else
                    mstrReportUrl = mstrReportUrl & "=" & EncryptedClientCode(gobjUtilityLoginDetails.UserLoginId)
                End If
            End If

            If GUI.Constants.WEB_SINGLE_SIGN_ON_FINANCIAL_YEAR.Trim <> "" Then
                mstrReportUrl = mstrReportUrl & GUI.Constants.WEB_SINGLE_SIGN_ON_FINANCIAL_YEAR
                mstrReportUrl = mstrReportUrl & "=" & GetFinancialYear()
            End If

            If GUI.Constants.WEB_SINGLE_SIGN_ON_PARAM.Trim <> "" Then
                mstrReportUrl = mstrReportUrl & GUI.Constants.WEB_SINGLE_SIGN_ON_PARAM
            End If

        Else
            MyMessage.Show("Mandatory Parameter 'URL' Missing.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If

    End Sub

    ''' <summary>
    ''' XORs each character code with 111 and writes it as two hex digits; for example "A" (65)
    ''' gives 46, written "2E".
    ''' </summary>
    Private Function EncryptedClientCode(ByVal pstrClientCode As String) As String
        EncryptedClientCode = ""
        Dim lintCode As Integer
        For i As Integer = 1 To Len(pstrClientCode)
            lintCode = Asc(Mid(pstrClientCode, i, 1))
            lintCode = lintCode Xor 111 'key=111
            EncryptedClientCode += Strings.Right("0" & Hex(lintCode), 2)
        Next
        Return EncryptedClientCode
    End Function

    Private Function GetFinancialYear() As String
        ' January to March belong to the year that began the previous April, so March of year N
        ' gives "(N-1)-N" and April gives "N-(N+1)".
        If Now.Month < 4 Then
            Return (Now.Year - 1 & "-" & Now.Year)
        Else
            Return (Now.Year & "-" & Now.Year + 1)
        End If

    End Function

    Private Sub frmMutualFundPlatform_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

End Class
