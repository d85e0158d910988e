' Checks HTTPHelper against a real HttpListener on a free loopback port. A server thread serves
' one request, records its path, method and body, and echoes the body back inside a fixed reply.
' The test then compares send's return value and the shared ServerCurrent with what was sent. The
' second test points at a port with no server and installs a context that drops posted work. It
' checks that sendThread's completion event still fires, with a result that starts "1|".
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports HTTPRequestHelper
Imports Xunit

Public Class HTTPHelperTests

    <Fact>
    Public Sub PostsTheParametersToTheServletAndReturnsTheBody()
        ' Binding to port 0 lets the OS choose a free port. The listener is stopped again so
        ' HttpListener can claim that port.
        Dim lobjPort As New TcpListener(IPAddress.Loopback, 0)
        lobjPort.Start()
        Dim lintPort As Integer = CType(lobjPort.LocalEndpoint, IPEndPoint).Port
        lobjPort.Stop()
        Dim lobjListener As New HttpListener
        lobjListener.Prefixes.Add("http://127.0.0.1:" & lintPort & "/")
        lobjListener.Start()
        Dim lstrPath As String = Nothing, lstrMethod As String = Nothing, lstrBody As String = Nothing
        ' GetContext blocks until a request arrives, so this thread serves exactly one request and
        ' then ends.
        Dim lobjServer As New Thread(Sub()
                                         Dim lobjContext As HttpListenerContext = lobjListener.GetContext()
                                         lstrPath = lobjContext.Request.Url.AbsolutePath
                                         lstrMethod = lobjContext.Request.HttpMethod
                                         lstrBody = New StreamReader(lobjContext.Request.InputStream).ReadToEnd()
                                         ' The fixed prefix plus the echoed body lets the
                                         ' assertion on send's result prove the body came back
                                         ' unchanged.
                                         Dim lbytAnswer() As Byte = Text.Encoding.UTF8.GetBytes("0||1|1~Name~S~10~1~" & lstrBody)
                                         lobjContext.Response.OutputStream.Write(lbytAnswer, 0, lbytAnswer.Length)
                                         lobjContext.Response.Close()
                                     End Sub)
        lobjServer.Start()
        Try
            Dim lobjHelper As New HTTPHelper
            lobjHelper.Method = "Post"
            lobjHelper.TimeOut = 10000
            lobjHelper.Protocol = "http://"
            lobjHelper.Server = "127.0.0.1:" & lintPort
            lobjHelper.Servlet = "/ListGroups"
            ' The pair with a Nothing name is dropped, and a Nothing value is sent as empty. The
            ' space becomes "+" and "&" becomes "%26", giving "USNAME=a+b%26c&LoginKey=".
            lobjHelper.setValues(New String() {"USNAME", Nothing, "LoginKey"}, New String() {"a b&c", "skipped", Nothing})

            Dim lstrAnswer As String = lobjHelper.send()

            ' Joining first guarantees the server thread has written its captured strings before
            ' they are read.
            Assert.True(lobjServer.Join(10000))
            Assert.Equal("/ListGroups", lstrPath)
            Assert.Equal("POST", lstrMethod)
            Assert.Equal("USNAME=a+b%26c&LoginKey=", lstrBody)
            Assert.Equal("0||1|1~Name~S~10~1~USNAME=a+b%26c&LoginKey=", lstrAnswer)
            Assert.Equal("127.0.0.1:" & lintPort, HTTPHelper.ServerCurrent)
        Finally
            ' Closing in Finally releases the port even when an assertion fails.
            lobjListener.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A screen's thread that waits for the answer without running the work posted to it.
    ''' </summary>
    Private Class WaitingScreenContext
        Inherits SynchronizationContext
        ''' <summary>
        ''' Post throws the callback away, so a handler routed through Post would never run. The
        ''' event arriving at all shows it reaches its handler by another path.
        ''' </summary>
        Public Overrides Sub Post(ByVal d As SendOrPostCallback, ByVal state As Object)
        End Sub
    End Class

    <Fact>
    Public Sub AnAnswerReachesItsHandlerWhileTheScreenThatAskedWaits()
        ' Nothing listens on loopback port 1, so the request fails within the 5 s timeout.
        Dim lobjHelper As New HTTPHelper With {.Server = "127.0.0.1:1", .Servlet = "/ListActivityLog", .TimeOut = 5000}
        Dim lobjAnswered As New ManualResetEvent(False), lstrAnswer As String = Nothing
        AddHandler lobjHelper.OnHTTPResponseCompleted, Sub(pstrResult As String)
                                                           lstrAnswer = pstrResult
                                                           lobjAnswered.Set()
                                                       End Sub
        ' The thread's current context is saved so Finally can restore it for later tests on this
        ' thread.
        Dim lobjScreenContext As SynchronizationContext = SynchronizationContext.Current
        SynchronizationContext.SetSynchronizationContext(New WaitingScreenContext)
        Try
            lobjHelper.sendThread()
            ' WaitOne returns False after 10 s, turning a missing event into a failed assertion
            ' instead of a hang.
            Assert.True(lobjAnswered.WaitOne(10000))
            Assert.StartsWith("1|", lstrAnswer)
        Finally
            SynchronizationContext.SetSynchronizationContext(lobjScreenContext)
        End Try
    End Sub

End Class
