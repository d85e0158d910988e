Imports System.IO
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading

''' <summary>
''' Sends the parameters set by setValues to Protocol + Server + "/" + Servlet as a form post
''' (application/x-www-form-urlencoded, UTF-8) and returns the body of the answer as text.
''' send waits for the answer; sendThread sends on a background thread and hands the answer, or
''' "1|message|0" when the send fails, to OnHTTPResponseCompleted, or to
''' OnHTTPOrderResponseCompleted with OrderNumberForCancel when isOrderBook is set, on that
''' thread (screens may wait on their own thread for the answer).
''' Every request and answer of the session is kept in Request and Response.
''' </summary>
Public Class HTTPHelper

    Public Delegate Sub ResponseReturned(ByVal pstrResult As String)
    Public Delegate Sub ResponseReturnedForOrder(ByVal pstrResult As String, ByVal pstrOrderNumber As String)

    Public Event OnHTTPResponseCompleted As ResponseReturned
    Public Event OnHTTPOrderResponseCompleted As ResponseReturnedForOrder

    ''' <summary>
    ''' The server of the latest request, for the pages the program opens on it.
    ''' </summary>
    Public Shared ServerCurrent As String
    Public Shared Request As New RequestLog
    Public Shared Response As New Hashtable

    Private Shared mintLastRequestId As Integer

    Public Method As String = "Post"
    ''' <summary>
    ''' Milliseconds; 0 or less keeps the framework's default.
    ''' </summary>
    Public TimeOut As Integer
    Public IsExpect100Continue As Boolean
    Public Protocol As String = "http://"
    Public Servlet As String
    Public ProxyServer As String
    Public ProxyPort As Integer
    Public ProxyUserId As String
    Public ProxyUserPassword As String
    ''' <summary>
    ''' Asks the server for a gzip or deflate answer and unpacks it.
    ''' </summary>
    Public CompressData As Boolean
    Public OrderNumberForCancel As String
    Public isOrderBook As Boolean

    Private mstrServer As String
    Private mstrNames() As String = New String() {}
    Private mstrValues() As String = New String() {}
    Private mobjLastRequest As HttpWebRequest

    Public Property Server() As String
        Get
            Return mstrServer
        End Get
        Set(ByVal value As String)
            mstrServer = value
            ServerCurrent = value
        End Set
    End Property

    ''' <summary>
    ''' The names and values are posted pairwise; a pair without a name is left out.
    ''' </summary>
    Public Sub setValues(ByVal pstrNames() As String, ByVal pstrValues() As String)
        mstrNames = pstrNames
        mstrValues = pstrValues
    End Sub

    ''' <summary>
    ''' Each key is a name; its value is one text or an array of texts, each posted under the name.
    ''' </summary>
    Public Sub setValues(ByVal pobjParameters As Hashtable)
        Dim lobjNames As New List(Of String), lobjValues As New List(Of String)
        For Each lobjEntry As DictionaryEntry In pobjParameters
            If TypeOf lobjEntry.Value Is Array Then
                For Each lobjValue As Object In DirectCast(lobjEntry.Value, Array)
                    If lobjValue IsNot Nothing Then lobjNames.Add(CStr(lobjEntry.Key)) : lobjValues.Add(CStr(lobjValue))
                Next
            Else
                lobjNames.Add(CStr(lobjEntry.Key)) : lobjValues.Add(CStr(lobjEntry.Value))
            End If
        Next
        setValues(lobjNames.ToArray(), lobjValues.ToArray())
    End Sub

    Public Function send() As String
        Dim lobjRequest As MyRequest = LogRequest()
        Dim lobjWebRequest As HttpWebRequest = CreateRequest(lobjRequest.URL)
        Dim lbytBody() As Byte = Encoding.UTF8.GetBytes(GetPostData())
        lobjWebRequest.ContentType = "application/x-www-form-urlencoded"
        lobjWebRequest.ContentLength = lbytBody.Length
        Using lobjStream As Stream = lobjWebRequest.GetRequestStream()
            lobjStream.Write(lbytBody, 0, lbytBody.Length)
        End Using
        Return ReadAnswer(lobjWebRequest, lobjRequest)
    End Function

    Public Sub sendThread()
        Dim lobjThread As New Thread(AddressOf SendAndRaise)
        lobjThread.IsBackground = True
        lobjThread.Start()
    End Sub

    ''' <summary>
    ''' Sends the request and returns the certificate the server showed, Nothing over http.
    ''' </summary>
    Public Function GetCertificate() As X509Certificate
        send()
        Return mobjLastRequest.ServicePoint.Certificate
    End Function

    ''' <summary>
    ''' Posts the fields and the file as multipart/form-data to the servlet; the file goes as "file".
    ''' </summary>
    Public Function UploadFile(ByVal pstrFile As String, ByVal pstrServlet As String, ByVal pobjFields As Specialized.NameValueCollection) As String
        Servlet = pstrServlet
        Dim lobjRequest As MyRequest = LogRequest()
        Dim lstrBoundary As String = "----" & DateTime.Now.Ticks.ToString("x")
        Dim lobjBody As New MemoryStream
        For Each lstrName As String In pobjFields.AllKeys
            If lstrName IsNot Nothing Then
                WriteText(lobjBody, "--" & lstrBoundary & vbCrLf & "Content-Disposition: form-data; name=""" & lstrName & """" & vbCrLf & vbCrLf & pobjFields(lstrName) & vbCrLf)
            End If
        Next
        WriteText(lobjBody, "--" & lstrBoundary & vbCrLf & "Content-Disposition: form-data; name=""file""; filename=""" & Path.GetFileName(pstrFile) & """" & vbCrLf & "Content-Type: application/octet-stream" & vbCrLf & vbCrLf)
        Dim lbytFile() As Byte = File.ReadAllBytes(pstrFile)
        lobjBody.Write(lbytFile, 0, lbytFile.Length)
        WriteText(lobjBody, vbCrLf & "--" & lstrBoundary & "--" & vbCrLf)

        Dim lobjWebRequest As HttpWebRequest = CreateRequest(lobjRequest.URL)
        lobjWebRequest.ContentType = "multipart/form-data; boundary=" & lstrBoundary
        lobjWebRequest.ContentLength = lobjBody.Length
        Using lobjStream As Stream = lobjWebRequest.GetRequestStream()
            lobjBody.WriteTo(lobjStream)
        End Using
        Return ReadAnswer(lobjWebRequest, lobjRequest)
    End Function

    ''' <summary>
    ''' Writes every request of the session and its answer to RequestResponse.txt in the program's
    ''' folder. False when the file cannot be written.
    ''' </summary>
    Public Shared Function WriteToTextFile() As Boolean
        Try
            Dim lobjText As New StringBuilder
            For Each lintKey As Integer In Request.GetAllKeys()
                Dim lobjRequest As MyRequest = DirectCast(Request(lintKey), MyRequest)
                lobjText.AppendLine(lobjRequest.TimeOfRequest.ToString("yyyy-MM-dd HH:mm:ss.fff") & " " & lobjRequest.MethodCalled & " " & lobjRequest.URL)
                For lintParameter As Integer = 0 To lobjRequest.ParameterNames.Count - 1
                    lobjText.AppendLine(lobjRequest.ParameterNames(lintParameter) & ":" & lobjRequest.ParameterValues(lintParameter))
                Next
                Dim lobjResponse As MyResponse = DirectCast(Response(lintKey), MyResponse)
                If lobjResponse IsNot Nothing Then
                    lobjText.AppendLine(lobjResponse.TimeOfResponse.ToString("yyyy-MM-dd HH:mm:ss.fff") & " " & lobjResponse.ResultString)
                End If
                lobjText.AppendLine()
            Next
            File.WriteAllText(Path.Combine(Windows.Forms.Application.StartupPath, "RequestResponse.txt"), lobjText.ToString())
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub SendAndRaise()
        Dim lstrResult As String
        Try
            lstrResult = send()
        Catch ex As Exception
            lstrResult = "1|" & ex.Message & "|0"
        End Try
        If isOrderBook Then
            RaiseEvent OnHTTPOrderResponseCompleted(lstrResult, OrderNumberForCancel)
        Else
            RaiseEvent OnHTTPResponseCompleted(lstrResult)
        End If
    End Sub

    Private Function GetURL() As String
        Return Protocol & mstrServer.TrimEnd("/"c) & "/" & Servlet.TrimStart("/"c)
    End Function

    Private Function GetPostData() As String
        Dim lobjData As New StringBuilder
        For lintIndex As Integer = 0 To mstrNames.Length - 1
            If mstrNames(lintIndex) IsNot Nothing Then
                If lobjData.Length > 0 Then lobjData.Append("&")
                lobjData.Append(WebUtility.UrlEncode(mstrNames(lintIndex))).Append("=").Append(WebUtility.UrlEncode(If(mstrValues(lintIndex), "")))
            End If
        Next
        Return lobjData.ToString()
    End Function

    Private Function CreateRequest(ByVal pstrURL As String) As HttpWebRequest
        Dim lobjWebRequest As HttpWebRequest = DirectCast(WebRequest.Create(pstrURL), HttpWebRequest)
        lobjWebRequest.Method = Method.ToUpperInvariant()
        If TimeOut > 0 Then
            lobjWebRequest.Timeout = TimeOut
            lobjWebRequest.ReadWriteTimeout = TimeOut
        End If
        lobjWebRequest.ServicePoint.Expect100Continue = IsExpect100Continue
        If Not String.IsNullOrEmpty(ProxyServer) Then
            Dim lobjProxy As New WebProxy(ProxyServer, ProxyPort)
            If Not String.IsNullOrEmpty(ProxyUserId) Then lobjProxy.Credentials = New NetworkCredential(ProxyUserId, ProxyUserPassword)
            lobjWebRequest.Proxy = lobjProxy
        End If
        If CompressData Then lobjWebRequest.AutomaticDecompression = DecompressionMethods.GZip Or DecompressionMethods.Deflate
        mobjLastRequest = lobjWebRequest
        Return lobjWebRequest
    End Function

    Private Function ReadAnswer(ByVal pobjWebRequest As HttpWebRequest, ByVal pobjRequest As MyRequest) As String
        Dim lstrResult As String
        Using lobjAnswer As HttpWebResponse = DirectCast(pobjWebRequest.GetResponse(), HttpWebResponse)
            Dim lobjEncoding As Encoding = Encoding.UTF8
            If Not String.IsNullOrEmpty(lobjAnswer.CharacterSet) Then
                Try
                    lobjEncoding = Encoding.GetEncoding(lobjAnswer.CharacterSet)
                Catch ex As ArgumentException
                End Try
            End If
            Using lobjReader As New StreamReader(lobjAnswer.GetResponseStream(), lobjEncoding)
                lstrResult = lobjReader.ReadToEnd()
            End Using
        End Using
        Dim lobjResponse As New MyResponse
        lobjResponse.RequestId = pobjRequest.RequestId
        lobjResponse.TimeOfResponse = DateTime.Now
        lobjResponse.ResultString = lstrResult
        SyncLock Response.SyncRoot
            Response(pobjRequest.RequestId) = lobjResponse
        End SyncLock
        Return lstrResult
    End Function

    Private Function LogRequest() As MyRequest
        Dim lobjRequest As New MyRequest
        lobjRequest.RequestId = Interlocked.Increment(mintLastRequestId)
        lobjRequest.URL = GetURL()
        lobjRequest.ServerName = mstrServer
        lobjRequest.ServletName = Servlet
        lobjRequest.MethodCalled = Method
        lobjRequest.TimeOfRequest = DateTime.Now
        For lintIndex As Integer = 0 To mstrNames.Length - 1
            lobjRequest.ParameterNames.Add(mstrNames(lintIndex))
            lobjRequest.ParameterValues.Add(mstrValues(lintIndex))
        Next
        SyncLock Request.SyncRoot
            Request(lobjRequest.RequestId) = lobjRequest
        End SyncLock
        Return lobjRequest
    End Function

    Private Shared Sub WriteText(ByVal pobjStream As Stream, ByVal pstrText As String)
        Dim lbytText() As Byte = Encoding.UTF8.GetBytes(pstrText)
        pobjStream.Write(lbytText, 0, lbytText.Length)
    End Sub

End Class
