Imports System.Threading
Imports HTTPRequestHelper

''' <summary>
''' The libraries' way to the broker's server: one shared object, set up after login with the
''' session's connection parameters, that posts a servlet's parameters through HTTPHelper.
''' </summary>
Public Class GetDataForStocks

    ''' <summary>
    ''' Raised over and over while a call waits for its answer, so the program can pump its
    ''' window messages.
    ''' </summary>
    Public Shared Event ForceDoEvent()

    ''' <summary>
    ''' Milliseconds a request may take; 0 keeps the framework's default.
    ''' </summary>
    Public Shared HttpTimeOut As Integer
    Public Shared Use_SecureConnection As Boolean

    ''' <summary>
    ''' The session's connection parameters (Utilities' UtilityConnParameters: SERVER, PROXYSERVER,
    ''' PROXYPORT, PROXYUSER, PROXYPASSWORD, UserId, LoginKeyName, LoginKeyValue,
    ''' ThickClientParameter, ThickClientValue). That library stands above this one, so its members
    ''' are read late-bound.
    ''' </summary>
    Public ConnectionParameters As Object
    ''' <summary>
    ''' Servlets posted over https, keyed by name without "/".
    ''' </summary>
    Public SecureServletList As Hashtable

    Private Shared mobjInstance As New GetDataForStocks

    Public Shared Function GetInstance() As GetDataForStocks
        Return mobjInstance
    End Function

    Public Sub InitializeGetDataForStock(ByVal pobjConnectionParameters As Object, ByVal pobjSecureServletList As Hashtable)
        ConnectionParameters = pobjConnectionParameters
        SecureServletList = pobjSecureServletList
    End Sub

    ''' <summary>
    ''' The logged-in user, 0 before login.
    ''' </summary>
    Public ReadOnly Property UserId() As Long
        Get
            If ConnectionParameters Is Nothing Then Return 0
            Return CLng(ConnectionParameters.UserId)
        End Get
    End Property

    ''' <summary>
    ''' Posts the pairs to the servlet. The last two slots of both arrays are the login key and the
    ''' thick-client flag, filled here. Without a delegate it waits and returns the answer, or
    ''' "1|message|0" when the send fails; with a delegate (HTTPHelper.ResponseReturned) the answer
    ''' goes to it and "" is returned at once.
    ''' </summary>
    Public Function GetDataFromServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing) As String
        If pstrParameters.Length <> pstrValues.Length Then
            Return "1|Parameter size mismatch|0"
        End If

        Dim lobjHTTPHelper As New HTTPHelper
        lobjHTTPHelper.Method = "Post"
        lobjHTTPHelper.TimeOut = HttpTimeOut
        If ConnectionParameters.PROXYSERVER IsNot Nothing Then
            lobjHTTPHelper.ProxyServer = ConnectionParameters.PROXYSERVER
            lobjHTTPHelper.ProxyPort = ConnectionParameters.PROXYPORT
            If ConnectionParameters.PROXYUSER IsNot Nothing Then
                lobjHTTPHelper.ProxyUserId = ConnectionParameters.PROXYUSER
                lobjHTTPHelper.ProxyUserPassword = ConnectionParameters.PROXYPASSWORD
            End If
        End If
        If pblnSecure OrElse Use_SecureConnection OrElse IsServletInSecureList(pstrServlet) Then
            lobjHTTPHelper.Protocol = "https://"
        Else
            lobjHTTPHelper.Protocol = "http://"
        End If
        lobjHTTPHelper.Server = ConnectionParameters.SERVER
        lobjHTTPHelper.Servlet = pstrServlet

        If pstrParameters.Length >= 2 Then
            pstrParameters(pstrParameters.Length - 1) = ConnectionParameters.ThickClientParameter
            pstrValues(pstrValues.Length - 1) = ConnectionParameters.ThickClientValue
            pstrParameters(pstrParameters.Length - 2) = ConnectionParameters.LoginKeyName
            pstrValues(pstrValues.Length - 2) = If(ConnectionParameters.LoginKeyValue, "")
        End If
        lobjHTTPHelper.setValues(pstrParameters, pstrValues)

        If pobjDelegate IsNot Nothing Then
            AddHandler lobjHTTPHelper.OnHTTPResponseCompleted, DirectCast(pobjDelegate, HTTPHelper.ResponseReturned)
            lobjHTTPHelper.sendThread()
            Return ""
        End If
        Return SendAndWait(lobjHTTPHelper)
    End Function

    Private Function SendAndWait(ByVal pobjHTTPHelper As HTTPHelper) As String
        Dim lstrResult As String = Nothing
        Dim lobjSender As New Thread(Sub()
                                         Try
                                             lstrResult = pobjHTTPHelper.send()
                                         Catch ex As Exception
                                             lstrResult = "1|" & ex.Message & "|0"
                                         End Try
                                     End Sub)
        lobjSender.IsBackground = True
        lobjSender.Start()
        Dim lblnPump As Boolean = True
        While Not lobjSender.Join(10)
            If lblnPump Then
                Try
                    RaiseEvent ForceDoEvent()
                Catch ex As Exception
                    ' A handler that cannot pump here only stops the pumping, not the call.
                    lblnPump = False
                End Try
            End If
        End While
        Return lstrResult
    End Function

    Private Function IsServletInSecureList(ByVal pstrServlet As String) As Boolean
        If SecureServletList Is Nothing OrElse pstrServlet Is Nothing Then Return False
        Return SecureServletList.ContainsKey(pstrServlet.Replace("/", ""))
    End Function

End Class
