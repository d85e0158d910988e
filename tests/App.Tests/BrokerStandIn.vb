''' <summary>
''' The server stand-in (stubs/BrokerServer) as the README starts it, once for the test run, on a
''' free port of this machine with a data folder of its own seeded from its seed.json, ended with
''' the run; LogIn makes it the terminal's server. Linked into the test projects that need it.
''' </summary>
Friend Module BrokerStandIn

    Private mintPort As Integer

    ''' <summary>
    ''' Logs a user of the seed in (its password is its login id and "pass") and keeps the login
    ''' key for the requests after, as the login does; the login answer.
    ''' </summary>
    Friend Function LogIn(ByVal pstrUser As String) As String
        If mintPort = 0 Then
            Dim lobjPort As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            lobjPort.Start()
            mintPort = CType(lobjPort.LocalEndpoint, Net.IPEndPoint).Port
            lobjPort.Stop()
            ' A process of its own: its JSON and web parts would turn this one's settings into a web site's.
            ' It ends when this one closes its input, or ends.
            Dim lobjServer As Process = Process.Start(New ProcessStartInfo("bash", String.Format("-c ""mono $0 $1 $2 & read; kill $!"" {0} {1} {2}", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BrokerServer.exe"), mintPort, IO.Path.Combine(IO.Path.GetTempPath(), "BrokerStandIn" & Guid.NewGuid.ToString("N")))) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
            lobjServer.BeginOutputReadLine()
            AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() lobjServer.StandardInput.Close()
            For lintTry As Integer = 1 To 100
                Try
                    Using lobjClient As New Net.Sockets.TcpClient("127.0.0.1", mintPort)
                    End Using
                    Exit For
                Catch ex As Net.Sockets.SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
        End If
        Dim lobjConnection As Utilities.UtilitiesHelper.UtilityConnParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance
        lobjConnection.SERVER = "127.0.0.1:" & mintPort
        DataForStocks.GetDataForStocks.GetInstance.InitializeGetDataForStock(lobjConnection, Nothing)
        Dim lstrAnswer As String = DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("LoginServlet", {"loginid", "password", "", ""}, {pstrUser, pstrUser & "pass", "", ""})
        lobjConnection.LoginKeyName = "LoginKey"
        ' A list answer: the names in record 1, the user's row in record 5.
        lobjConnection.LoginKeyValue = New RecordSplitter.RecordHelper(lstrAnswer).getFieldByName(5, "LoginKeyValue", 1)
        Return lstrAnswer
    End Function

End Module
