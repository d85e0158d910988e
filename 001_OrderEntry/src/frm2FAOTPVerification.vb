' Runs the one-time-password step of a two-factor login as a dialog. Load fills the parameter-name
' arrays and limits typing in the OTP box. Verify posts the OTP and upper-cased lstUSLOGINID to
' /AuthenticationLogin, then reads status and message from the answer's first record. Resend asks
' /AuthenticationMode for a new code, counts requests in mintOTPCounter, and locks its button for
' 30 seconds with lobjTimer. lstUSLOGINID must be set before either button is used, and
' lstUSLOGINKEY carries the result.
Imports RecordSplitter
Imports Infrastructure

Public Class frm2FAOTPVerification

    ''' <summary>
    ''' Each member is an array slot for an /AuthenticationMode parameter: VerificationMode at 0 and
    ''' USLOGINID at 1.
    ''' </summary>
    Enum AUTH_PARAMS
        VerificationMode
        USLOGINID
    End Enum

    ''' <summary>
    ''' Each member is an array slot for an /AuthenticationLogin parameter: OTP at 0 and USLOGINID
    ''' at 1.
    ''' </summary>
    Enum OTP_PARAMS
        OTP
        USLOGINID
    End Enum

    ''' <summary>
    ''' These are field positions inside the answer record: the status comes first and the message
    ''' second.
    ''' </summary>
    Enum OTP_RESPONSE
        Status
        MSG
    End Enum

    ' The answer's status and message stand in its first record.
    Enum RecordIndex
        Index0
    End Enum

    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    'TAG                      : OTP_AUTH_PARM_DECLARATION 
    'CHANGE                   : Declaration of OTP authentication Parameters
    'DATE OF CHANGE           : 28-MAY-2019
    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Dim mstr2FAAuthParams(4) As String
    ''' <summary>
    ''' Each array has five slots (0 to 4), but only slots 0 and 1 are filled. A name and a value at
    ''' the same index form one request parameter.
    ''' </summary>
    Dim mstr2FAAuthValues(4) As String
    Dim mstr2FAOTPAuthParams(4) As String
    Dim mstr2FAOTPAuthValues(4) As String
    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    'TAG                      : OTP_AUTH_PARM_DECLARATION_END 
    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

    Public lstUSLOGINID As String
    ''' <summary>
    ''' This holds the message of a verify answer with status 0. It is cleared on any other verify
    ''' status, on a nonzero resend status, and when resend attempts run out.
    ''' </summary>
    Public lstUSLOGINKEY As String

    ''' <summary>
    ''' The timer exists only while the resend button is locked. Nothing means no lock is running,
    ''' and the resend handler checks this before starting one.
    ''' </summary>
    Dim lobjTimer As System.Windows.Forms.Timer

    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    'TAG                     : OTP_AUTHENTICATION_VALIDATION
    'CHANGE                  : OTP Code Added
    'DATE OF CHANGE          : 28-MAY-2019
    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Private Sub cmpBtnOTPVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmpBtnOTPVerify.Click
        Dim lstrResponse As String
        Dim lobjRecord As RecordHelper
        Dim lstrMessage As String
        Dim lintStatus As Integer

        ' Shrinking the arrays to one slot and growing them back to five keeps slot 0 and empties
        ' slots 1 to 4, so values from an earlier call are dropped.
        ReDim Preserve mstr2FAOTPAuthParams(0)
        ReDim Preserve mstr2FAOTPAuthValues(0)
        ReDim Preserve mstr2FAOTPAuthParams(4)
        ReDim Preserve mstr2FAOTPAuthValues(4)
        mstr2FAOTPAuthParams(OTP_PARAMS.OTP) = "OTP"
        mstr2FAOTPAuthParams(OTP_PARAMS.USLOGINID) = "USLOGINID"

        ' An empty box is rejected before any request is sent, and the dialog stays open.
        If CmpOTPText.Text = "" Then
            MessageBox_Show(Me, "Kindly Enter OTP !!", "Authentication Login", Text, MessageBoxIcon.Information)
            CmpOTPText.Focus()
            Exit Sub
        End If

        mstr2FAOTPAuthValues(OTP_PARAMS.OTP) = CmpOTPText.Text
        mstr2FAOTPAuthValues(OTP_PARAMS.USLOGINID) = UCase(lstUSLOGINID)

        Try
            lstrResponse = GetDataFromServer("/AuthenticationLogin", mstr2FAOTPAuthParams, mstr2FAOTPAuthValues, False, Nothing, False, "")

            ' A trailing "~" is added before RecordHelper parses the answer. Record 0 is then read
            ' for Status and MSG.
            lstrResponse &= "~"

            lobjRecord = New RecordHelper(lstrResponse)

            lintStatus = lobjRecord.getField(RecordIndex.Index0, OTP_RESPONSE.Status)
            lstrMessage = lobjRecord.getField(RecordIndex.Index0, OTP_RESPONSE.MSG)
            Logger.WriteLog("Verify Click /AuthenticationLogin:" & lintStatus)
            ' Status 0 means the OTP was accepted, and the message carries the login key.
            If lintStatus = 0 Then
                lstUSLOGINKEY = lstrMessage
            Else
                lstUSLOGINKEY = ""
            End If

            ' Status 1 keeps the dialog open for another try, with the text selected. Every other
            ' status falls through to Close. So does an exception, which leaves lstUSLOGINKEY
            ' unchanged when it is thrown before the assignment above.
            If lintStatus = 1 Then
                MessageBox_Show(Me, lstrMessage, "Authentication Login", Text, MessageBoxIcon.Information)
                CmpOTPText.Focus()
                CmpOTPText.SelectAll()
                Exit Sub
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in Verify Response : " & ex.Message)
        End Try

        Me.Close()
    End Sub

    Private Sub cmpBtnOTPResend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmpBtnOTPResend.Click
        Dim lintStatus As Integer
        Dim lstrMessage As String
        Dim lstrOTPCount As String
        Dim lobjRecord As RecordHelper

        ReDim Preserve mstr2FAAuthValues(0)
        ReDim Preserve mstr2FAAuthParams(0)
        ReDim Preserve mstr2FAAuthValues(4)
        ReDim Preserve mstr2FAAuthParams(4)
        mstr2FAAuthParams(AUTH_PARAMS.VerificationMode) = "verificationMode"
        mstr2FAAuthParams(AUTH_PARAMS.USLOGINID) = "USLOGINID"
        ' The counter is tested before it is incremented. For example, a counter at 4 passes and
        ' becomes 5, and the next click takes the Else branch, which ends the dialog.
        If mintOTPCounter <= 4 Then
            mintOTPCounter += 1
            Dim strOtpResponse As String = ""
            ' Verification mode "1" is sent with the upper-cased login ID to ask for a new code.
            mstr2FAAuthValues(AUTH_PARAMS.VerificationMode) = "1"
            mstr2FAAuthValues(AUTH_PARAMS.USLOGINID) = UCase(lstUSLOGINID)
            strOtpResponse = GetDataFromServer("/AuthenticationMode", mstr2FAAuthParams, mstr2FAAuthValues, False, Nothing, False, "")
            Logger.WriteLog("RESEND RESPONSE : /AuthenticationMode" & strOtpResponse)
            ' An empty answer skips parsing, but the 30-second lock below still starts.
            If Not strOtpResponse = "" Then
                strOtpResponse &= "~"
                lstrOTPCount = mintOTPCounter
                Try
                    lobjRecord = New RecordHelper(strOtpResponse)

                    lintStatus = lobjRecord.getField(RecordIndex.Index0, OTP_RESPONSE.Status)
                    lstrMessage = lobjRecord.getField(RecordIndex.Index0, OTP_RESPONSE.MSG)
                    ' Status 0 shows the server's message and returns focus to the OTP box. Any
                    ' other status clears the login key.
                    If lintStatus = 0 Then
                        MessageBox_Show(Me, lstrMessage, "OTP Verification", Text, MessageBoxIcon.Information)
                        CmpOTPText.Focus()
                        CmpOTPText.SelectAll()
                        Logger.WriteLog("RESEND RESPONSE : 0 count :" & lstrOTPCount)
                    Else
                        Logger.WriteLog("RESEND RESPONSE : 1 count :" & lstrOTPCount)
                        lstUSLOGINKEY = ""
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Error in Resend Response : " & ex.Message)
                End Try

            End If
            ' The button is disabled for 30000 ms (30 s). A click cannot reach this point while a
            ' lock is running, because the button is disabled.
            If lobjTimer Is Nothing Then
                cmpBtnOTPResend.Enabled = False
                lobjTimer = New System.Windows.Forms.Timer
                lobjTimer.Interval = 30000
                lobjTimer.Start()
                AddHandler lobjTimer.Tick, AddressOf EnableOTPResend
            End If
        Else
            lstUSLOGINKEY = ""
            cmpBtnOTPResend.Enabled = False
            MessageBox_Show(Me, "You have exceeded Maximum attempts.Kindly Re-Login.", "Authentication Login", Text, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' This is the Tick handler. It runs once, re-enables Resend, then stops and disposes the timer
    ''' and sets it to Nothing, so the next resend builds a fresh one.
    ''' </summary>
    Private Sub EnableOTPResend(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmpBtnOTPResend.Enabled = True
        lobjTimer.Stop()
        lobjTimer.Dispose()
        lobjTimer = Nothing
    End Sub

    Private Sub frm2FAOTPVerification_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        mstr2FAOTPAuthParams(OTP_PARAMS.OTP) = "OTP"
        mstr2FAOTPAuthParams(OTP_PARAMS.USLOGINID) = "USLOGINID"
        mstr2FAAuthParams(AUTH_PARAMS.VerificationMode) = "verificationMode"
        mstr2FAAuthParams(AUTH_PARAMS.USLOGINID) = "USLOGINID"
        ' Pressing Enter in the dialog triggers Verify.
        Me.AcceptButton = cmpBtnOTPVerify

        AddHandler CmpOTPText.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_ForQty

    End Sub
    ''' <summary>
    ''' Rebuilds the text from only the numeric pieces between "." and "-" separators. For example,
    ''' "12.34-5" splits into "12", "34" and "5", giving "12345". "12a.3" keeps only "3". Empty text
    ''' yields "".
    ''' </summary>
    Private Sub OTP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmpOTPText.TextChanged
        Dim sepRules As Char() = New Char(1) {"."c, "-"c}
        Dim otpText As New System.Text.StringBuilder
        otpText.Append("")
        Dim sourceTextBox As TextBox
        sourceTextBox = DirectCast(sender, TextBox)
        Dim acceptedCharacters As String() = sourceTextBox.Text.Split(sepRules)
        For index = 0 To acceptedCharacters.Length - 1
            If (IsNumeric(acceptedCharacters(index))) Then
                otpText.Append(acceptedCharacters(index))
            End If
        Next
        sourceTextBox.Text = otpText.ToString()
    End Sub

End Class
