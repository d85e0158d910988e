' Checks the pin mailer report screen of ElreLio against a local HTTP listener. A background
' thread answers exactly two requests from a queue, the first with one user record and the second
' with a failure, and records the path and body of the first. The View button is clicked once for
' each answer, and the report's data table is read after each click.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms
Imports Utilities.UtilitiesHelper
Imports Xunit

''' <summary>
''' The pin mailer report against a server of the test's own, which answers each View with the
''' next of its answers.
''' </summary>
Public Class ReportsTests

    <Fact>
    Public Sub ViewBuildsOneAddressRowPerUser_AndAFailedAnswerEmptiesTheReport()
        ' Answers are dequeued one per request, so the first View gets the user record and the
        ' second View gets the failure.
        Dim lobjAnswers As New Queue(Of String)({"0|ok|1~Ravi Kumar|RK01|pin123|x|ravi@example.com|12 Hill Road| |Sector 4|Pune|Maharashtra|India|411001",
                                                 "1|Session expired|0"})
        Dim lstrBody As String = Nothing
        ' Binding to port 0 lets the system pick a free port, which is read and then released for
        ' the HTTP listener to use.
        Dim lobjPort As New TcpListener(IPAddress.Loopback, 0)
        lobjPort.Start()
        Dim lintPort As Integer = CType(lobjPort.LocalEndpoint, IPEndPoint).Port
        lobjPort.Stop()
        Dim lobjListener As New HttpListener
        lobjListener.Prefixes.Add("http://127.0.0.1:" & lintPort & "/")
        lobjListener.Start()
        Dim lobjServer As New Thread(Sub()
                                         For lintAnswer As Integer = 1 To 2
                                             Dim lobjContext As HttpListenerContext = lobjListener.GetContext()
                                             ' Only the first request is recorded, as its path, a
                                             ' question mark and its body, which is what the query
                                             ' assertions read.
                                             If lstrBody Is Nothing Then lstrBody = lobjContext.Request.Url.AbsolutePath & "?" & New IO.StreamReader(lobjContext.Request.InputStream).ReadToEnd()
                                             Dim lbytAnswer() As Byte = Text.Encoding.UTF8.GetBytes(lobjAnswers.Dequeue())
                                             lobjContext.Response.OutputStream.Write(lbytAnswer, 0, lbytAnswer.Length)
                                             lobjContext.Response.Close()
                                         Next
                                     End Sub)
        ' As a background thread, a server still blocked in GetContext does not keep the test
        ' process alive.
        lobjServer.IsBackground = True
        lobjServer.Start()
        Dim lobjConnection As UtilityConnParameters = UtilityConnParameters.GetInstance
        lobjConnection.SERVER = "127.0.0.1:" & lintPort
        lobjConnection.LoginKeyName = "LoginKey"
        lobjConnection.ThickClientParameter = "ThickClient"
        Dim lobjData As DataForStocks.GetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        lobjData.InitializeGetDataForStock(lobjConnection, Nothing)
        Dim lobjForm As New ElreLio.frmreports(lobjData, Nothing)
        Try
            lobjForm.Show()
            ' Status index 1 is sent as UserStatus=2, as the assertion on the request checks.
            CType(lobjForm.Controls.Find("cboUserStatus", True)(0), ComboBox).SelectedIndex = 1
            Dim lobjView As Button = CType(lobjForm.Controls.Find("Cmpbtnview", True)(0), Button)
            Dim lobjViewer As ReportViewer = CType(lobjForm.Controls.Find("ReportViewer1", True)(0), ReportViewer)

            lobjView.PerformClick()
            Dim lobjTable As DataTable = CType(lobjViewer.LocalReport.DataSources(0).Value, DataTable)
            Assert.StartsWith("/UserPinDetails?", lstrBody)
            Assert.Contains("&UserStatus=2&", lstrBody)
            Assert.Equal(1, lobjTable.Rows.Count)
            Assert.Equal({"RK01", "pin123", "ravi@example.com"}, {lobjTable.Rows(0)("Usloginid"), lobjTable.Rows(0)("Password"), lobjTable.Rows(0)("MailID")})
            ' Blank lines are left out; the pin code joins the city's line and the country the state's.
            Assert.Equal(String.Join(vbNewLine, "Ravi Kumar", "12 Hill Road", "Sector 4", "Pune 411001", "Maharashtra India"), lobjTable.Rows(0)("Firstname"))

            lobjView.PerformClick()
            ' After the failure answer the report's table has no rows, so the earlier user's row
            ' is not kept.
            Assert.Equal(0, CType(lobjViewer.LocalReport.DataSources(0).Value, DataTable).Rows.Count)
        Finally
            lobjForm.Close()
            lobjListener.Close()
        End Try
    End Sub

End Class
