' Lets the user pick OTP as the two-factor mode and sends that choice, with the login ID, to the
' server's /AuthenticationMode endpoint. The caller sets lstUSLOGINID before showing the form and
' reads lstAuthMode and lstResponse after it closes. lstResponse is emptied only on server status
' 1, so a non-empty value means failure or an error.
Imports Infrastructure.Delegates
Imports RecordSplitter

Public Class frm2FAAuthenticationMode
    Public lstUSLOGINID As String
    Public lstResponse As String = ""
    Public lstAuthMode As String = ""
    ''' <summary>
    ''' Parameter names and their values are parallel arrays indexed by AUTH_PARAMS; only slots 0
    ''' and 1 are filled.
    ''' </summary>
    Private lmstr2FAAuthParams(4) As String ''2FA
    Private lmstr2FAAuthValues(4) As String ''2FA
    Public Enum AUTH_PARAMS
        VerificationMode = 0
        USLOGINID = 1
    End Enum

    Private Sub cmpBtnAuthLogin_Click(sender As Object, e As EventArgs) Handles cmpBtnAuthLogin.Click
        ' Shrinking to one element and growing back to five keeps slot 0 but blanks slots 1 to 4
        ' before each attempt.
        ReDim Preserve lmstr2FAAuthParams(0)
        ReDim Preserve lmstr2FAAuthValues(0)
        ReDim Preserve lmstr2FAAuthParams(4)
        ReDim Preserve lmstr2FAAuthValues(4)
        lmstr2FAAuthParams(AUTH_PARAMS.VerificationMode) = "verificationMode"
        lmstr2FAAuthParams(AUTH_PARAMS.USLOGINID) = "USLOGINID"
        If CmpRadOTP.Checked = False Then
            lstAuthMode = ""
            MessageBox_Show(Me, "Select Authentication Mode ", "OTP Verification", Me.Text, System.Windows.Forms.MessageBoxIcon.Asterisk)
            CmpRadOTP.Focus()
            Exit Sub
        End If
        Dim lmstr2FAVerifyAuthState As String = ""
        If CmpRadOTP.Checked = True Then
            lstAuthMode = "OTP"
            lmstr2FAVerifyAuthState = "1"
        End If
        lmstr2FAAuthValues(AUTH_PARAMS.VerificationMode) = lmstr2FAVerifyAuthState
        lmstr2FAAuthValues(AUTH_PARAMS.USLOGINID) = UCase(lstUSLOGINID)
        Try
            Dim lstSearchText As String = ""
            lstResponse = GetDataFromServer("/AuthenticationMode", lmstr2FAAuthParams, lmstr2FAAuthValues, False, Nothing, False, "")
            Infrastructure.Logger.WriteLog("Login Click /AuthenticationMode:" + lstResponse)
            If lstResponse <> "" Then
                lstResponse = lstResponse & "~"
                ' A "~" is appended before parsing; field 0 is read as the status and field 1 as
                ' the message.
                Dim AuthenticationModeData As RecordHelper = New RecordSplitter.RecordHelper(lstResponse)
                ' A non-numeric status makes CInt throw; the Catch below logs it, keeps lstResponse
                ' non-empty and the form still closes.
                Dim lint2FAVerifyOtpStatus As Integer = CInt(AuthenticationModeData.getField(0, 0))
                Dim lstVerifyOtpStatusMsg As String = AuthenticationModeData.getField(0, 1)
                ' Any status other than 1 leaves the raw response in lstResponse.
                If lint2FAVerifyOtpStatus = 1 Then
                    lstResponse = ""
                End If
                MessageBox_Show(Me, lstVerifyOtpStatusMsg, "OTP Authentication Mode", Me.Text, System.Windows.Forms.MessageBoxIcon.Asterisk)

            End If

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in AuthenticationMode Response : " + ex.Message)
            lstResponse = "Error in AuthenticationMode Response : " + ex.Message
        End Try
        ' After a mode is selected, the form closes on every path, including errors; only the
        ' unselected case keeps it open.
        Me.Close()


    End Sub

    Private Sub frm2FAAuthenticationMode_Load(sender As Object, e As EventArgs) Handles Me.Load
        lmstr2FAAuthParams(AUTH_PARAMS.VerificationMode) = "verificationMode"
        lmstr2FAAuthParams(AUTH_PARAMS.USLOGINID) = "USLOGINID"
        cmpBtnAuthLogin.Focus()
        Me.AcceptButton = cmpBtnAuthLogin
    End Sub
End Class
