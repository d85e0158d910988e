''' <summary>
''' A server on a free port of this machine, the terminal's from now on (UtilityConnParameters), that
''' answers the requests in turn with parrAnswers (the last one again when they run out) and notes
''' each request as "path?body" in pobjRequests. Linked into the test projects that need it.
''' </summary>
Friend Module TestServer

    Friend Function Serve(ByVal pobjRequests As List(Of String), ByVal ParamArray parrAnswers() As String) As Net.HttpListener
        Dim lobjPort As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        lobjPort.Start()
        Dim lintPort As Integer = CType(lobjPort.LocalEndpoint, Net.IPEndPoint).Port
        lobjPort.Stop()
        Dim lobjServer As New Net.HttpListener
        lobjServer.Prefixes.Add("http://127.0.0.1:" & lintPort & "/")
        lobjServer.Start()
        Dim lobjAnswer As AsyncCallback = Nothing
        lobjAnswer = Sub(r)
                         Try
                             Dim lobjContext As Net.HttpListenerContext = lobjServer.EndGetContext(r)
                             Dim lbytAnswer() As Byte = Text.Encoding.UTF8.GetBytes(parrAnswers(Math.Min(pobjRequests.Count, parrAnswers.Length - 1)))
                             Dim lstrRequest As String = lobjContext.Request.Url.AbsolutePath & "?" & New IO.StreamReader(lobjContext.Request.InputStream).ReadToEnd()
                             SyncLock pobjRequests
                                 pobjRequests.Add(lstrRequest)
                             End SyncLock
                             lobjContext.Response.OutputStream.Write(lbytAnswer, 0, lbytAnswer.Length)
                             lobjContext.Response.Close()
                             lobjServer.BeginGetContext(lobjAnswer, Nothing)
                         Catch ex As ObjectDisposedException
                         Catch ex As Net.HttpListenerException
                         End Try
                     End Sub
        lobjServer.BeginGetContext(lobjAnswer, Nothing)
        Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance.SERVER = "127.0.0.1:" & lintPort
        Return lobjServer
    End Function

    ''' <summary>How many of the requests come so far match, read under the lock that the server adds them with.</summary>
    Friend Function Received(ByVal pobjRequests As List(Of String), ByVal pobjMatch As Func(Of String, Boolean)) As Integer
        SyncLock pobjRequests
            Return Linq.Enumerable.Count(pobjRequests, pobjMatch)
        End SyncLock
    End Function

End Module
