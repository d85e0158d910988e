' Checks the connection settings held in module-level globals and sends HTTP requests to the
' application server, the interactive server or the broadcast servlet through HTTPHelper. Each
' request routine sets up a helper with method, timeout, proxy, protocol, server and servlet. It
' then writes the login key and thick-client pairs into the final parameter slots and hands the
' name/value pairs to setValues. Synchronous calls return the server reply, or an error string
' shaped "1|message|0" (the Hashtable overload and SendAllMessagesOverHTTP omit the trailing 0).
' When a delegate is given, the reply arrives through a helper event after sendThread, and the
' function returns "". Callers of the array-based routines must reserve the last two array slots,
' because those slots are overwritten.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography.X509Certificates
Imports Utilities.UtilitiesHelper
Imports HTTPRequestHelper
Imports Constants
Imports Downloads
Imports GUI
Imports Infrastructure

Partial Module modMDI
#Region "gobj Variables"

#End Region
#Region "Helper Variables"

    ''' <summary>
    ''' Returns "" when the settings are usable, otherwise the first failing message. Checks run in
    ''' a fixed order: server, interactive IP, broadcast server IP, connection mode, then
    ''' mode-specific rules. As a side effect it sets gstrBroadcastMode for DIALUP ("TCP") and for
    ''' VSAT/LEASEDLINE ("UDP"). Example: mode "VSAT" with a broadcast server IP but a blank receive
    ''' IP returns the VSAT message; with both set, gstrBroadcastMode becomes "UDP" and "" is
    ''' returned.
    ''' </summary>
    Public Function CheckIfAllConnectionValuesAvaiable() As String
        Dim strErrorMsg As String
        strErrorMsg = ""

        ' Must run before the Trim calls below, because Trim on a Nothing string throws. SERVER is
        ' not normalised there, so it gets its own Is Nothing test.
        ReplaceNullableVariablesWithBlank()

        If (gobjUtilityConnParameters IsNot Nothing) Then
            If gobjUtilityConnParameters.SERVER Is Nothing OrElse gobjUtilityConnParameters.SERVER.Trim.Length = 0 Then
                strErrorMsg = "Application Server IP is required."
                Return strErrorMsg
            End If
        Else
            strErrorMsg = "Application Server IP is required."
            Return strErrorMsg
        End If


        If (gstrInteractiveIP.Trim.Length = 0) Then
            strErrorMsg = "Interactive IP and Port are required."
            Return strErrorMsg
        End If

        ' This general check runs before the mode-specific ones, so a blank broadcast server IP is
        ' always reported with this generic message, whatever the mode.
        If (gstrBroadcastServerIP.Trim.Length = 0) Then
            strErrorMsg = "BroadCastServer IP and Port are required."
            Return strErrorMsg
        End If


        If (gstrConnectionMode.Trim.Length = 0) Then
            strErrorMsg = "Connection Mode is required."
            Return strErrorMsg
        End If


        ' Mode and broadcast-mode tests are exact, case-sensitive string matches. Any other mode
        ' value (for example "dialup") gets no mode-specific check and leaves gstrBroadcastMode as
        ' it was.
        If (gstrConnectionMode = "DIALUP") Then
            If (gstrBroadcastServerIP.Trim.Length = 0) Then
                strErrorMsg = "For Dial up Broadcast Server IP and Port are required."
                Return strErrorMsg
            Else
                gstrBroadcastMode = "TCP"
            End If

        ElseIf (gstrConnectionMode = "VSAT" OrElse gstrConnectionMode = "LEASEDLINE") Then
            If (gstrBroadcastServerIP.Trim.Length = 0 OrElse gstrBroadcastReceiveIP.Trim.Length = 0) Then
                strErrorMsg = "For VSAT and Leased Line Broadcast Server IP and Port and Broadcast Receive IP and Port are required."
                Return strErrorMsg
            Else
                gstrBroadcastMode = "UDP"
            End If

        ElseIf (gstrConnectionMode = "LOCALLAN") Then
            ' LOCALLAN keeps whatever broadcast mode is already set instead of assigning one.
            ' Values other than "UDP" or "MULTICAST" pass with no further check.
            If (gstrBroadcastMode.Trim.Length = 0) Then
                strErrorMsg = "For Local LAN Broadcast mode is required."
                Return strErrorMsg
            End If

            If (gstrBroadcastMode = "UDP") Then
                If (gstrBroadcastServerIP.Trim().Length = 0) Then
                    strErrorMsg = "For Local Lan in UDP Broadcast Server IP and Port and Broadcast Receive Port are required."
                    Return strErrorMsg
                End If

            ElseIf (gstrBroadcastMode = "MULTICAST") Then
                If (gstrBroadcastReceiveIP.Trim.Length = 0) Then
                    strErrorMsg = "For Local Lan in Multicast Broadcast Server IP and Port are required."
                    Return strErrorMsg
                End If
            End If
        End If


        Return strErrorMsg

    End Function

    ''' <summary>
    ''' Turns each of the five connection globals from Nothing into "" so later Trim and compare
    ''' calls cannot fail on them. Values that are already set are left untouched.
    ''' </summary>
    Public Sub ReplaceNullableVariablesWithBlank()
        If (gstrConnectionMode Is Nothing) Then gstrConnectionMode = ""
        If (gstrBroadcastReceiveIP Is Nothing) Then gstrBroadcastReceiveIP = ""
        If (gstrBroadcastServerIP Is Nothing) Then gstrBroadcastServerIP = ""
        If (gstrInteractiveIP Is Nothing) Then gstrInteractiveIP = ""
        If (gstrBroadcastMode Is Nothing) Then gstrBroadcastMode = ""
    End Sub

    ''' <summary>
    ''' Lets the Windows Forms message queue run only when GetInputState returns nonzero, so
    ''' DoEvents is skipped when it reports no pending input.
    ''' </summary>
    Public Sub ForceDoEvent()

        If GetInputState() <> 0 Then
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Builds the same kind of helper as GetDataFromServer but reads the server certificate instead
    ''' of sending data. Both arrays must have at least two elements because the last two slots are
    ''' overwritten; their lengths are not compared here. The caller's arrays are changed in place.
    ''' </summary>
    Public Function GetCertificate(pstrServlet As String, pstrParameters As String(), pstrValues As String()) As X509Certificate
        Dim pobjHTTPHelper As HTTPHelper
        pobjHTTPHelper = New HTTPHelper
        pobjHTTPHelper.Method = "Post"
        pobjHTTPHelper.TimeOut = gintHTTPTimeOut
        pobjHTTPHelper.IsExpect100Continue = gbln100Continues
        If gobjUtilityConnParameters.PROXYSERVER IsNot Nothing Then
            pobjHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            pobjHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
            If gobjUtilityConnParameters.PROXYUSER IsNot Nothing Then
                pobjHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                pobjHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If

        ' Only the global secure flag decides the protocol here; IsServletInSecureList is not
        ' consulted.
        If gblnSecureConnection = True Then
            pobjHTTPHelper.Protocol = "https://"
        Else
            pobjHTTPHelper.Protocol = "http://"
        End If
        pobjHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        pobjHTTPHelper.Servlet = pstrServlet
        pobjHTTPHelper.CompressData = gblnHTTPCompressed

        ' The last slot always carries the thick-client name/value and the second-to-last the
        ' login key. A Nothing login key value is sent as "".
        pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue
        pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            pstrValues(pstrValues.Length - 2) = ""
        Else
            pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
        End If
        pobjHTTPHelper.setValues(pstrParameters, pstrValues)
        Dim objCertificate As X509Certificate
        ' Any exception from the helper is swallowed, and objCertificate is then still unassigned,
        ' so the function returns Nothing.
        Try
            objCertificate = pobjHTTPHelper.GetCertificate
        Catch ex As Exception

        End Try
        Return objCertificate
    End Function

    ''' <summary>
    ''' Array overload that posts to the application server. It rejects mismatched array lengths
    ''' before creating any helper, then overwrites the caller's last two slots with login key and
    ''' thick-client data. Each call builds its own HTTPHelper, so nothing is shared between calls.
    ''' </summary>
    Public Function GetDataFromServer(pstrServlet As String, pstrParameters As String(), pstrValues As String(), Optional pblnSecure As Boolean = False, Optional pobjDelegate As [Delegate] = Nothing, Optional pblnIsOrderBook As Boolean = False, Optional pstrOrderNumber As String = "") As String
        'call the sendmessage function of HTTP HELPER.

        Dim pobjHTTPHelper As HTTPHelper

        If pstrParameters.Length <> pstrValues.Length Then
            Return "1|Parameter size mismatch|0"
        End If

        pobjHTTPHelper = New HTTPHelper
        pobjHTTPHelper.Method = "Post"
        pobjHTTPHelper.TimeOut = gintHTTPTimeOut
        pobjHTTPHelper.IsExpect100Continue = gbln100Continues
        If gobjUtilityConnParameters.PROXYSERVER IsNot Nothing Then
            pobjHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            pobjHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
            If gobjUtilityConnParameters.PROXYUSER IsNot Nothing Then
                pobjHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                pobjHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If
        ' The pblnSecure argument from the caller is overwritten here, so only the secure-servlet
        ' list and the global flag choose https.
        pblnSecure = IsServletInSecureList(pstrServlet)
        If pblnSecure OrElse gblnSecureConnection Then
            pobjHTTPHelper.Protocol = "https://"
        Else
            pobjHTTPHelper.Protocol = "http://"
        End If
        pobjHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        pobjHTTPHelper.Servlet = pstrServlet
        pobjHTTPHelper.CompressData = gblnHTTPCompressed
        ' The order number and the order-book flag are passed to the helper. The flag also decides
        ' which completion event the delegate is attached to below.
        pobjHTTPHelper.OrderNumberForCancel = pstrOrderNumber
        pobjHTTPHelper.isOrderBook = pblnIsOrderBook
        pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue
        pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            pstrValues(pstrValues.Length - 2) = ""
        Else
            pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
        End If
        pobjHTTPHelper.setValues(pstrParameters, pstrValues)

        Dim strReturn As String
        Try
            ' With a delegate, the request runs through sendThread and the function returns "" at
            ' once, so the caller gets the reply only through the handler. Order-book requests use
            ' OnHTTPOrderResponseCompleted; all others use OnHTTPResponseCompleted.
            If pobjDelegate IsNot Nothing Then
                If (Not pblnIsOrderBook) Then
                    AddHandler pobjHTTPHelper.OnHTTPResponseCompleted, pobjDelegate
                    pobjHTTPHelper.sendThread()
                    Return ""
                Else
                    AddHandler pobjHTTPHelper.OnHTTPOrderResponseCompleted, pobjDelegate
                    pobjHTTPHelper.sendThread()
                    Return ""
                End If

            End If
            strReturn = pobjHTTPHelper.send()
        Catch exp As Exception
            ' The exception message is upper-cased so that "connection was closed" matches in any
            ' case and maps to a fixed broken-connection text. Any other message is wrapped as
            ' "1|<message>|0".
            If (UCase(exp.Message).IndexOf("CONNECTION WAS CLOSED") > -1) Then
                strReturn = "1|Connection with Server broken|0"
            Else
                strReturn = "1|" & exp.Message & "|0"
            End If
        End Try

        Return strReturn
    End Function

    ''' <summary>
    ''' Same flow as the array overload of GetDataFromServer, but aimed at the interactive server.
    ''' IsExpect100Continue is not set here, so the helper's own default applies.
    ''' </summary>
    Public Function GetDataFromInteractiveServer(pstrServlet As String, pstrParameters As String(), pstrValues As String(), Optional pblnSecure As Boolean = False, Optional pobjDelegate As [Delegate] = Nothing, Optional pblnIsOrderBook As Boolean = False, Optional pstrOrderNumber As String = "") As String
        'call the sendmessage function of HTTP HELPER.
        Dim pobjHTTPHelper As HTTPHelper

        If pstrParameters.Length <> pstrValues.Length Then
            Return "1|Parameter size mismatch|0"
        End If

        pobjHTTPHelper = New HTTPHelper
        pobjHTTPHelper.Method = "Post"
        pobjHTTPHelper.TimeOut = gintHTTPTimeOut
        If gobjUtilityConnParameters.PROXYSERVER IsNot Nothing Then
            pobjHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            pobjHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
            If gobjUtilityConnParameters.PROXYUSER IsNot Nothing Then
                pobjHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                pobjHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If
        pblnSecure = IsServletInSecureList(pstrServlet)
        If pblnSecure OrElse gblnSecureConnection Then
            pobjHTTPHelper.Protocol = "https://"
        Else
            pobjHTTPHelper.Protocol = "http://"
        End If
        ' The server part is the interactive IP value with "/stocks" appended, instead of the
        ' configured application server.
        pobjHTTPHelper.Server = gstrInteractiveIP + "/stocks"
        pobjHTTPHelper.Servlet = pstrServlet
        pobjHTTPHelper.CompressData = gblnHTTPCompressed
        pobjHTTPHelper.OrderNumberForCancel = pstrOrderNumber
        pobjHTTPHelper.isOrderBook = pblnIsOrderBook
        pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue
        pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            pstrValues(pstrValues.Length - 2) = ""
        Else
            pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
        End If
        pobjHTTPHelper.setValues(pstrParameters, pstrValues)

        Dim strReturn As String
        Try
            If pobjDelegate IsNot Nothing Then
                If (Not pblnIsOrderBook) Then
                    AddHandler pobjHTTPHelper.OnHTTPResponseCompleted, pobjDelegate
                    pobjHTTPHelper.sendThread()
                    Return ""
                Else
                    AddHandler pobjHTTPHelper.OnHTTPOrderResponseCompleted, pobjDelegate
                    pobjHTTPHelper.sendThread()
                    Return ""
                End If

            End If
            strReturn = pobjHTTPHelper.send()
        Catch exp As Exception
            If (UCase(exp.Message).IndexOf("CONNECTION WAS CLOSED") > -1) Then
                strReturn = "1|Connection with Server broken|0"
            Else
                strReturn = "1|" & exp.Message & "|0"
            End If
        End Try

        Return strReturn
    End Function

    ''' <summary>
    ''' Hashtable overload. Unlike the array overloads, it stores its helper in the module-level
    ''' gobjHTTPHelper, replacing any earlier instance, and adds the thick-client and login-key
    ''' entries into the caller's Hashtable.
    ''' </summary>
    Public Function GetDataFromServer(pstrServlet As String, pobjParameters As Hashtable, Optional pblnSecure As Boolean = False) As String
        ' strLoginKey and strThickClient are two-element String arrays; only index 0 of each is
        ' filled before it is added as a Hashtable value.
        Dim strLoginKey(1), strReturn As String
        Dim strThickClient(1) As String
        'call the sendmessage function of HTTP HELPER.
        gobjHTTPHelper = New HTTPHelper
        gobjHTTPHelper.Method = "Post"
        gobjHTTPHelper.TimeOut = gintHTTPTimeOut
        gobjHTTPHelper.IsExpect100Continue = gbln100Continues
        If gobjUtilityConnParameters.PROXYSERVER IsNot Nothing Then
            gobjHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            gobjHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
        End If
        ' Proxy credentials are applied whenever a non-empty proxy user exists, even if no proxy
        ' server is set. The array overloads apply them only inside the proxy-server block.
        If gobjUtilityConnParameters.PROXYUSER IsNot Nothing AndAlso gobjUtilityConnParameters.PROXYUSER <> "" Then
            gobjHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
            gobjHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
        End If
        pblnSecure = IsServletInSecureList(pstrServlet)
        If pblnSecure OrElse gblnSecureConnection Then
            gobjHTTPHelper.Protocol = "https://"
        Else
            gobjHTTPHelper.Protocol = "http://"
        End If
        gobjHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        gobjHTTPHelper.Servlet = pstrServlet

        strThickClient(0) = gobjUtilityConnParameters.ThickClientValue
        ' Hashtable.Add throws if the key already exists, and this call is outside the Try.
        ' Passing a table that already holds the thick-client or login-key name, or reusing one
        ' table across calls, makes the exception reach the caller.
        pobjParameters.Add(gobjUtilityConnParameters.ThickClientParameter, strThickClient)
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            strLoginKey(0) = ""
        Else
            strLoginKey(0) = gobjUtilityConnParameters.LoginKeyValue
        End If
        gobjHTTPHelper.CompressData = gblnHTTPCompressed
        pobjParameters.Add(gobjUtilityConnParameters.LoginKeyName, strLoginKey)
        gobjHTTPHelper.setValues(pobjParameters)
        Try
            strReturn = gobjHTTPHelper.send
        Catch exp As Exception
            If (UCase(exp.Message).IndexOf("CONNECTION WAS CLOSED") > -1) Then
                Return "1|Connection with Server broken|0"
            Else
                ' The error string here ends with "|" and has no trailing 0, unlike the array
                ' overloads.
                strReturn = "1|" & exp.Message & "|"
            End If
        End Try
        Return strReturn
    End Function

    ''' <summary>
    ''' Uploads pstrFile to the servlet with the parameters as form fields. Setup matches
    ''' GetDataFromServer, including the in-place write of the login key and thick-client pairs into
    ''' the last two array slots.
    ''' </summary>
    Public Function PostImageToServer(pstrServlet As String, pstrParameters As String(), pstrValues As String(), pstrFile As String, Optional pblnSecure As Boolean = False) As String
        Dim pobjHTTPHelper As HTTPHelper

        If pstrParameters.Length <> pstrValues.Length Then
            Return "1|Parameter size mismatch|0"
        End If

        pobjHTTPHelper = New HTTPHelper
        pobjHTTPHelper.Method = "Post"
        pobjHTTPHelper.TimeOut = gintHTTPTimeOut
        pobjHTTPHelper.IsExpect100Continue = gbln100Continues
        If gobjUtilityConnParameters.PROXYSERVER IsNot Nothing Then
            pobjHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            pobjHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
            If gobjUtilityConnParameters.PROXYUSER IsNot Nothing Then
                pobjHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                pobjHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If
        pblnSecure = IsServletInSecureList(pstrServlet)
        If pblnSecure OrElse gblnSecureConnection Then
            pobjHTTPHelper.Protocol = "https://"
        Else
            pobjHTTPHelper.Protocol = "http://"
        End If
        pobjHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        pobjHTTPHelper.Servlet = pstrServlet
        pobjHTTPHelper.CompressData = gblnHTTPCompressed
        pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue
        pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            pstrValues(pstrValues.Length - 2) = ""
        Else
            pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
        End If
        pobjHTTPHelper.setValues(pstrParameters, pstrValues)
        Dim strReturn As String
        Try
            Dim pobjNameValueCol As New Specialized.NameValueCollection
            Dim i As Integer
            ' The collection is built after the last two slots were filled, so the login key and
            ' thick-client pairs travel with the upload as well.
            For i = 0 To pstrParameters.Length - 1
                pobjNameValueCol.Add(pstrParameters(i), pstrValues(i))
            Next

            strReturn = pobjHTTPHelper.UploadFile(pstrFile, pstrServlet, pobjNameValueCol)
        Catch exp As Exception
            If (UCase(exp.Message).IndexOf("CONNECTION WAS CLOSED") > -1) Then
                ' A closed-connection error returns at once; other errors fall through to the
                ' shared return as "1|<message>|0".
                Return "1|Connection with Server broken|0"
            Else
                strReturn = "1|" & exp.Message & "|0"
            End If
        End Try
        Return strReturn
    End Function

#End Region


#Region "Implements Back office HTTP functions"

    ''' <summary>
    ''' Sends one message to the broadcast servlet through a GetDataForStocks object. Blank or
    ''' whitespace-only messages are ignored, while a Nothing message would throw at Trim.
    ''' </summary>
    Public Sub SendMSGOverHTTP(pstrMessage As String)
        Dim lobjGetDataForStocks As DataForStocks.GetDataForStocks
        Dim pobjList As ArrayList = New ArrayList
        Dim pobjValueList As ArrayList = New ArrayList
        If pstrMessage.Trim.Length > 0 Then

            lobjGetDataForStocks = GetNewDataForStocksObject()

            pobjList.Add(MODE_STRING)
            pobjValueList.Add(PROXY_STRING)

            ' The count is the literal "1" because exactly one message, MESSAGE0, is sent.
            pobjList.Add(MESSAGECOUNT_STRING)
            pobjValueList.Add("1")

            pobjList.Add("MESSAGE0")
            pobjValueList.Add(pstrMessage)

            pobjList.Add(gobjUtilityConnParameters.LoginKeyName)
            ' LoginKeyValue is added as it stands; unlike the other routines, a Nothing value is
            ' not replaced with "".
            pobjValueList.Add(gobjUtilityConnParameters.LoginKeyValue)

            pobjList.Add(gobjUtilityConnParameters.ThickClientParameter)
            pobjValueList.Add(gobjUtilityConnParameters.ThickClientValue)

            ' Names and values go as two parallel String arrays; any result from the call is
            ' discarded.
            lobjGetDataForStocks.GetDataFromServer(BroadcastMessageBean.URL_BROADCAST_SERVLET, pobjList.ToArray(GetType(System.String)), pobjValueList.ToArray(GetType(System.String)), False, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Sends a single message to the broadcast servlet with a fresh helper. With a delegate, the
    ''' reply comes through OnHTTPResponseCompleted after sendThread; without one, send runs
    ''' synchronously and its reply is discarded. Timeout and IsExpect100Continue are not set, so
    ''' the helper defaults apply.
    ''' </summary>
    Public Sub SendCallBackMessageOverHTTP(lobjHTTPResponseDelegate As [Delegate], pstrMessages As String, Optional pblnSecure As Boolean = False)
        Dim lstrThickClient As String = "Y"
        Dim lintMessageCount As Integer
        Dim pobjHTTPHelper As HTTPHelper
        Dim lstrLoginKeyValue As String
        Dim objListParams As ArrayList = New ArrayList
        Dim objListValues As ArrayList = New ArrayList
        lintMessageCount = 0
        pobjHTTPHelper = New HTTPHelper
        pblnSecure = IsServletInSecureList(BroadcastMessageBean.URL_BROADCAST_SERVLET)
        If pblnSecure OrElse gblnSecureConnection Then
            pobjHTTPHelper.Protocol = "https://"
        Else
            pobjHTTPHelper.Protocol = "http://"
        End If
        pobjHTTPHelper.Method = "Post"
        pobjHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        pobjHTTPHelper.Servlet = BroadcastMessageBean.URL_BROADCAST_SERVLET
        pobjHTTPHelper.CompressData = gblnHTTPCompressed
        If gobjUtilityConnParameters.PROXYSERVER IsNot Nothing Then
            pobjHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            pobjHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
        End If
        If gobjUtilityConnParameters.PROXYUSER IsNot Nothing AndAlso gobjUtilityConnParameters.PROXYUSER <> "" Then
            pobjHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
            pobjHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
        End If
        lstrThickClient = gobjUtilityConnParameters.ThickClientValue
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            lstrLoginKeyValue = ""
        Else
            lstrLoginKeyValue = gobjUtilityConnParameters.LoginKeyValue
        End If
        objListParams.Add(UserBean.f_Id)
        objListValues.Add(CStr(gobjUtilityConnParameters.UserId))
        objListParams.Add(MODE_STRING)
        objListValues.Add(PROXY_STRING)
        ' Message names are zero-based (MESSAGE0) and the counter is increased afterwards, so
        ' MESSAGECOUNT reports "1" for one message.
        objListParams.Add(MESSAGE_STRING & CStr(lintMessageCount))
        objListValues.Add(pstrMessages)
        lintMessageCount = lintMessageCount + 1
        objListParams.Add(MESSAGECOUNT_STRING)
        objListValues.Add(lintMessageCount.ToString)

        objListParams.Add(gobjUtilityConnParameters.LoginKeyName)
        objListValues.Add(lstrLoginKeyValue)
        objListParams.Add(gobjUtilityConnParameters.ThickClientParameter)
        objListValues.Add(gobjUtilityConnParameters.ThickClientValue)

        pobjHTTPHelper.setValues(objListParams.ToArray(GetType(System.String)), objListValues.ToArray(GetType(System.String)))
        Try
            If Not lobjHTTPResponseDelegate Is Nothing Then
                AddHandler pobjHTTPHelper.OnHTTPResponseCompleted, lobjHTTPResponseDelegate
                pobjHTTPHelper.sendThread()
            Else
                pobjHTTPHelper.send()
            End If
        Catch exp As Exception
            ' Failures are only logged; the caller receives no error indication.
            Logger.WriteLog("Error while sending Message Over Http." & exp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the caller's helper (passed ByRef) to register every open subscription with the
    ''' broadcast servlet in one "CONNECT" request. MESSAGE0 is the connect message, followed by
    ''' numbered messages from each source in a fixed order and the MTM message last. Example: two
    ''' market-watch messages, one MBP message, other sources empty, no alert controller → MESSAGE0
    ''' connect, MESSAGE1–2 market watch, MESSAGE3 MBP, MESSAGE4 MTM, and MESSAGECOUNT "5".
    ''' </summary>
    Public Function SendAllMessagesOverHTTP(ByRef pobjHTTPHelper As HTTPHelper, Optional pblnSecure As Boolean = False) As String
        Dim lstrThickClient As String = "Y"
        Dim lintMessageCount As Integer
        Dim lstrMsg, lstrLoginKeyValue As String

        Dim objListParams As ArrayList = New ArrayList
        Dim objListValues As ArrayList = New ArrayList
        lintMessageCount = 0

        ' As in the other senders, the optional pblnSecure argument is replaced by the secure-list
        ' lookup.
        pblnSecure = IsServletInSecureList(BroadcastMessageBean.URL_BROADCAST_SERVLET)


        If pblnSecure OrElse gblnSecureConnection Then
            pobjHTTPHelper.Protocol = "https://"
        Else
            pobjHTTPHelper.Protocol = "http://"
        End If
        pobjHTTPHelper.Method = "Post"
        pobjHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        pobjHTTPHelper.Servlet = BroadcastMessageBean.URL_BROADCAST_SERVLET
        pobjHTTPHelper.CompressData = gblnHTTPCompressed

        If gobjUtilityConnParameters.PROXYSERVER IsNot Nothing Then
            pobjHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            pobjHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
        End If

        If gobjUtilityConnParameters.PROXYUSER IsNot Nothing AndAlso gobjUtilityConnParameters.PROXYUSER <> "" Then
            pobjHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
            pobjHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
        End If

        lstrThickClient = gobjUtilityConnParameters.ThickClientValue
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            lstrLoginKeyValue = ""
        Else
            lstrLoginKeyValue = gobjUtilityConnParameters.LoginKeyValue
        End If

        objListParams.Add(UserBean.f_Id)
        objListValues.Add(CStr(gobjUtilityConnParameters.UserId))
        objListParams.Add(MODE_STRING)
        objListValues.Add("CONNECT")

        objListParams.Add(MESSAGE_STRING & "0")
        objListValues.Add(GetConnectMessage())

        ' Numbering continues from 1 because MESSAGE0 is taken by the connect message. Each loop
        ' below appends a name using the running counter and then advances it, keeping the names
        ' contiguous.
        lintMessageCount = 1


        For Each lstrMsg In GetOpenMWMessage()
            objListParams.Add(MESSAGE_STRING & CStr(lintMessageCount))
            objListValues.Add(lstrMsg)
            lintMessageCount = lintMessageCount + 1
        Next
        For Each lstrMsg In GetOpenMBPMessage()
            objListParams.Add(MESSAGE_STRING & CStr(lintMessageCount))
            objListValues.Add(lstrMsg)
            lintMessageCount = lintMessageCount + 1
        Next
        For Each lstrMsg In gfrmMDIMain.GetConcizeIndexMessageString(True)
            objListParams.Add(MESSAGE_STRING & CStr(lintMessageCount))
            objListValues.Add(lstrMsg)
            lintMessageCount = lintMessageCount + 1
        Next
        For Each lstrMsg In GetOpenIndexFormMessage()
            objListParams.Add(MESSAGE_STRING & CStr(lintMessageCount))
            objListValues.Add(lstrMsg)
            lintMessageCount = lintMessageCount + 1
        Next
        For Each lstrMsg In GetOpenAuctionMessage()
            objListParams.Add(MESSAGE_STRING & CStr(lintMessageCount))
            objListValues.Add(lstrMsg)
            lintMessageCount = lintMessageCount + 1
        Next

        ' Net-position MBP messages are included only while gblnRefreshMTM is True.
        If gblnRefreshMTM = True Then
            For Each lstrMsg In GetOpenMBPMsgFromNetposition()
                objListParams.Add(MESSAGE_STRING & CStr(lintMessageCount))
                objListValues.Add(lstrMsg)
                lintMessageCount = lintMessageCount + 1
            Next
        End If

        ' The controller receives both lists and the running count. The MTM message below is named
        ' from lintMessageCount as it stands after this call, so any entries the controller
        ' appends must be reflected in that count for the MESSAGEn names to stay unique and
        ' MESSAGECOUNT to match.
        If gobjUserAlertController IsNot Nothing Then
            gobjUserAlertController.GetAllMessageString(objListParams, objListValues, lintMessageCount)
        End If


        objListParams.Add(MESSAGE_STRING & CStr(lintMessageCount))
        objListValues.Add(GetOpenMTMMsg())
        lintMessageCount = lintMessageCount + 1

        ' MESSAGECOUNT comes after all numbered messages and equals the number of MESSAGEn entries
        ' as long as the numbering stayed contiguous.
        objListParams.Add(MESSAGECOUNT_STRING)
        objListValues.Add(lintMessageCount.ToString)

        ' The login key and thick-client pairs are appended last, with a Nothing login key sent as
        ' "".
        objListParams.Add(gobjUtilityConnParameters.LoginKeyName)
        objListValues.Add(lstrLoginKeyValue)
        objListParams.Add(gobjUtilityConnParameters.ThickClientParameter)
        objListValues.Add(gobjUtilityConnParameters.ThickClientValue)

        pobjHTTPHelper.setValues(objListParams.ToArray(GetType(System.String)), objListValues.ToArray(GetType(System.String)))
        Try
            ' Only sendThread is used, so the reply goes to whatever handler the caller attached
            ' to pobjHTTPHelper. On success the return value is never assigned and the function
            ' returns Nothing; only an exception here produces "1|<message>|".
            pobjHTTPHelper.sendThread()
        Catch exp As Exception
            SendAllMessagesOverHTTP = "1|" & exp.Message & "|"
        End Try
    End Function
#End Region

End Module
