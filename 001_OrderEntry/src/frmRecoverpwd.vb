' Lets a user ask the server to recover a forgotten password by login id. Load sets the first
' parameter name, the submit handler sets its value and passes both arrays to GetDataFromServer,
' which fills the last two slots, picks http or https and posts the request. The reply is split
' into a status and a message, which is shown to the user.
Imports GUI
Imports Constants.UserConstants
Imports CommonDialog


Public Class frmRecoverpwd

    Private mobjSecureServletList As Hashtable = Nothing

    ''' <summary>
    ''' Three slots with upper bound 2: slot 0 holds the login id, while slots 1 and 2 are
    ''' overwritten by GetDataFromServer on every call, so both arrays need the same length of at
    ''' least three.
    ''' </summary>
    Private mstrNameParameters(2) As String
    Private mstrValueParameters(2) As String
    Private lstrValue As String 'Holds the reply from the server

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click

        If txtLoginId.Text = "" Then
            MyMessage.Show("Please Enter Login Id ", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        mstrValueParameters(0) = txtLoginId.Text
        ' With no delegate passed, this blocks until the server replies, and any exception comes
        ' back as an error reply string.
        lstrValue = GetDataFromServer(SERVLET_ForgotPassword, mstrNameParameters, mstrValueParameters)
        'Reply format: status|message~code

        Dim strReply() As String = lstrValue.Split(New Char() {CChar("|")})
        ' Only the text before the first "~" is shown, so for a reply "1|Password sent~42" the
        ' message is "Password sent".
        Dim strv() As String = strReply(1).Split(New Char() {CChar("~")})

        ' Status "1" shows an information message and leaves the form open; any other status shows
        ' a warning and closes the form.
        If strReply(0) = "1" Then


            MyMessage.Show(strv(0), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Me.Cursor = Cursors.Default

        Else

            MyMessage.Show(strv(0), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Me.Cursor = Cursors.Default
            Me.Close()
        End If

    End Sub


    Private Sub frmRecoverpwd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run before submit, because this name pairs with the login id value that submit
        ' writes into slot 0.
        mstrNameParameters(0) = PARAMLoginID

    End Sub

    Public Function GetDataFromServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing) As String

        'Should never happen, but just to confirm we are not sending any extra strings without values or wrong values
        If pstrParameters.Length <> pstrValues.Length Then
            ' Uses the pipe-separated layout that callers split on.
            Return "1|Parameter size mismatch|0"
        End If


        Dim HTTPHelper As New HTTPRequestHelper.HTTPHelper
        HTTPHelper.Method = "Post"
        HTTPHelper.TimeOut = gintHTTPTimeOut

        If gobjUtilityConnParameters.PROXYSERVER IsNot Nothing Then
            HTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            HTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT

            If gobjUtilityConnParameters.PROXYUSER IsNot Nothing Then
                HTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                HTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If

        End If

        If IsServletInSecureList(pstrServlet) = True Then
            HTTPHelper.Protocol = "https://"
        Else
            HTTPHelper.Protocol = "http://"
        End If


        HTTPHelper.Server = gobjUtilityConnParameters.SERVER
        HTTPHelper.Servlet = pstrServlet

        HTTPHelper.CompressData = gblnHTTPCompressed


        ' The arrays are written in place, so the caller's arrays hold these pairs afterward: the
        ' last slot gets the client-type pair and the second-to-last gets the login-key pair.
        pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue

        pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            pstrValues(pstrValues.Length - 2) = ""
        Else
            pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue

        End If


        HTTPHelper.setValues(pstrParameters, pstrValues)

        Try
            ' With a delegate, the request runs on another thread and the delegate gets the
            ' response later, so the empty return means no reply yet; a delegate of another type
            ' makes the cast throw, which is caught below.
            If pobjDelegate IsNot Nothing Then
                AddHandler HTTPHelper.OnHTTPResponseCompleted, DirectCast(pobjDelegate, HTTPRequestHelper.HTTPHelper.ResponseReturned)
                HTTPHelper.sendThread()
                Return ""
            Else
                Return HTTPHelper.send()
            End If

        Catch e As Exception
            Return "1|" & e.Message & "|0"
        End Try


    End Function

    Private Function IsServletInSecureList(ByVal pstrServlet As String) As Boolean
        Try

            If Not pstrServlet Is Nothing Then
                If pstrServlet <> "" Then
                    ' Slashes are removed before lookup, so "/Servlet/" is looked up as "Servlet";
                    ' Nothing, empty or all-slash names and an unset list give False.
                    pstrServlet = pstrServlet.Replace("/", "")
                    If pstrServlet <> "" Then
                        If Not mobjSecureServletList Is Nothing Then
                            Return mobjSecureServletList.ContainsKey(pstrServlet)
                        End If
                    End If
                End If
            End If


            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
