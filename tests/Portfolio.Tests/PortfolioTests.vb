' Serve starts an HttpListener on a free loopback port and answers each request on a background
' thread with the test's function. It also records every request as path "?" body and points the
' shared UtilityConnParameters and GetDataForStocks instances at that port. Table builds answers
' in the list format (header, names, types, lengths, positions, then rows) joined by "~". Find
' looks controls up by name throughout a form. The tests here add and edit a line on frmPortfolio
' and check both the posted bodies and what the list shows.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Windows.Forms
Imports Utilities.UtilitiesHelper
Imports Xunit

' Windows Forms under Mono draws through one native toolkit that is not safe across threads.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The portfolio screens against a server of the test's own, which answers each servlet from the
''' test's table and keeps the posted bodies.
''' </summary>
Partial Public Class PortfolioTests

    ''' <summary>
    ''' Each request is added here before its answer is written, so any request the form has seen
    ''' answered is already listed.
    ''' </summary>
    Private ReadOnly mobjPosted As New List(Of String)
    ''' <summary>
    ''' The listener is kept in a field so each test can close it in its Finally block.
    ''' </summary>
    Private mobjListener As HttpListener

    ''' <summary>A list answer of the given '|' rows under the given '|' field names.</summary>
    Private Shared Function Table(ByVal pstrFields As String, ByVal ParamArray pstrRows() As String) As String
        ' Example: Table("A|B", "1|2") gives "0||1|2~A|B~SRN|SRN~60|60~1|2~1|2", a header with
        ' status 0, an empty description, one row and two fields.
        Dim lintFields As Integer = pstrFields.Split("|"c).Length
        Dim lstrType As String = String.Join("|", Enumerable.Repeat("SRN", lintFields))
        Dim lstrLength As String = String.Join("|", Enumerable.Repeat("60", lintFields))
        Dim lstrPosition As String = String.Join("|", Enumerable.Range(1, lintFields))
        Return String.Join("~", {"0||" & pstrRows.Length & "|" & lintFields, pstrFields, lstrType, lstrLength, lstrPosition}.Concat(pstrRows))
    End Function

    ''' <summary>Starts the server and points the shared GetDataForStocks at it.</summary>
    Private Function Serve(ByVal pobjAnswer As Func(Of String, String, String)) As DataForStocks.GetDataForStocks
        ' Binding port 0 makes the system choose a free port; it is read and released, and then
        ' the HttpListener uses it.
        Dim lobjPort As New TcpListener(IPAddress.Loopback, 0)
        lobjPort.Start()
        Dim lintPort As Integer = CType(lobjPort.LocalEndpoint, IPEndPoint).Port
        lobjPort.Stop()
        mobjListener = New HttpListener
        ' HttpListener needs a prefix that ends in "/", and the host and port must match the
        ' SERVER value set below.
        mobjListener.Prefixes.Add("http://127.0.0.1:" & lintPort & "/")
        mobjListener.Start()
        Dim lobjServer As New Thread(Sub()
                                         Try
                                             While True
                                                 ' GetContext blocks until a request arrives; once
                                                 ' the listener is closed it throws, and the empty
                                                 ' Catch ends the loop and the thread.
                                                 Dim lobjContext As HttpListenerContext = mobjListener.GetContext()
                                                 Dim lstrBody As String = New IO.StreamReader(lobjContext.Request.InputStream).ReadToEnd()
                                                 mobjPosted.Add(lobjContext.Request.Url.AbsolutePath & "?" & lstrBody)
                                                 ' The answer function gets the path and the whole
                                                 ' body, and its text is sent back as UTF-8.
                                                 Dim lbytAnswer() As Byte = Text.Encoding.UTF8.GetBytes(pobjAnswer(lobjContext.Request.Url.AbsolutePath, lstrBody))
                                                 lobjContext.Response.OutputStream.Write(lbytAnswer, 0, lbytAnswer.Length)
                                                 lobjContext.Response.Close()
                                             End While
                                         Catch ex As Exception
                                         End Try
                                     End Sub)
        ' A background thread cannot keep the test process alive after the tests finish.
        lobjServer.IsBackground = True
        lobjServer.Start()
        ' These are shared instances, so each Serve points them again at its own port.
        Dim lobjConnection As UtilityConnParameters = UtilityConnParameters.GetInstance
        lobjConnection.SERVER = "127.0.0.1:" & lintPort
        ' These two names become the trailing "&LoginKey=&ThickClient=" fields of every posted
        ' body, with empty values.
        lobjConnection.LoginKeyName = "LoginKey"
        lobjConnection.ThickClientParameter = "ThickClient"
        Dim lobjData As DataForStocks.GetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        lobjData.InitializeGetDataForStock(lobjConnection, Nothing)
        Return lobjData
    End Function

    Private Shared Function Find(Of T As Control)(ByVal pobjForm As Form, ByVal pstrName As String) As T
        ' Controls.Find with True also searches nested containers, and indexing the empty result
        ' throws when no control has the name.
        Return CType(pobjForm.Controls.Find(pstrName, True)(0), T)
    End Function

    <Fact>
    Public Sub AddRecordSavesTheLineUnderTheSelectedPortfolioAndListsIt()
        Dim lobjForm As New Global.Portfolio.frmPortfolio(Serve(
            Function(pstrServlet, pstrBody)
                Select Case pstrServlet
                    ' The one portfolio, APID 4, has APFutureLeg 2; the detail list starts with no
                    ' rows, and the add answer returns the saved line.
                    Case "/ListArbitragePortfolio" : Return Table("APID|APName|APFutureLeg", "4|Banks|2")
                    Case "/ListArbitragePortfolioDetail" : Return Table("APDID|APDAPID|APDSymbolIndex")
                    Case "/AddArbitragePortfolioDetail" : Return Table("APDID|APDAPID|APDSymbolIndex", "9|4|TCS")
                End Select
                ' Any other servlet gets a failure header: status 1, a message and no rows.
                Return "1|Unknown servlet|0"
            End Function))
        Try
            lobjForm.Show()
            Find(Of TextBox)(lobjForm, "txtSymbolIndex").Text = "TCS"
            Find(Of TextBox)(lobjForm, "txtWeightage").Text = "25"
            Find(Of Button)(lobjForm, "btnAddRecord").PerformClick()

            ' The portfolio's contract Near (stored 2) is shown as the combo's second entry and saved back as 2.
            Assert.Equal(1, Find(Of ComboBox)(lobjForm, "cboPContract").SelectedIndex)
            ' The body carries APDAPID=4 from the selected portfolio and APDFutureLeg=2 from its
            ' stored future leg.
            Assert.Equal("/AddArbitragePortfolioDetail?APDID=0&APDAPID=4&APDIndexStockFlag=1&APDIDExchange=0&APDIDMarket=0&APDIDSegment=0&APDToken=0" &
                         "&APDSymbolIndex=TCS&APDSeries=EQ&APDWeightage=25&APDRowState=0&APDFutureLeg=2&LoginKey=&ThickClient=", mobjPosted.Last)
            Dim lobjList As ListView = Find(Of ListView)(lobjForm, "lstPortfolioDetails")
            ' The list shows the three fields of the add answer, not the values that were typed.
            Assert.Equal({"9", "4", "TCS"}, lobjList.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
        Finally
            lobjForm.Close()
            mobjListener.Close()
        End Try
    End Sub

    <Fact>
    Public Sub EditRecordShowsTheStoredLineAndSavesItBack()
        Dim lobjForm As New Global.Portfolio.frmPortfolio(Serve(
            Function(pstrServlet, pstrBody)
                Select Case pstrServlet
                    Case "/ListArbitragePortfolio" : Return Table("APID|APName|APFutureLeg", "4|Banks|2")
                    ' The same one-row table answers both the listing and the save, so the row is
                    ' still listed after the edit.
                    Case "/ListArbitragePortfolioDetail", "/EditArbitragePortfolioDetail" : Return Table("APDID|APDAPID|APDSymbolIndex", "9|4|BANKNIFTY")
                    ' This is a record answer: the header, record "1|", the field names, and then
                    ' the stored values, with APDIndexStockFlag 2 and weightage 30.
                    Case "/PreEditArbitragePortfolioDetail" : Return "0||~1|~APDID|APDAPID|APDIndexStockFlag|APDIDExchange|APDIDMarket|APDIDSegment|APDToken|APDSymbolIndex|APDSeries|APDWeightage|APDRowState|APDFutureLeg" &
                                                                     "~9|4|2|0|0|0|0|BANKNIFTY|EQ|30|0|2"
                End Select
                Return "1|Unknown servlet|0"
            End Function))
        Try
            lobjForm.Show()
            ' A row must be selected before the first Edit click, which loads that line through
            ' PreEditArbitragePortfolioDetail.
            Find(Of ListView)(lobjForm, "lstPortfolioDetails").Items(0).Selected = True
            Dim lobjEdit As Button = Find(Of Button)(lobjForm, "btnEditRecord")
            lobjEdit.PerformClick()

            ' Checking Index for the loaded line must not replace its symbol with the "Nifty" prefill.
            Assert.Equal("BANKNIFTY", Find(Of TextBox)(lobjForm, "txtSymbolIndex").Text)
            ' The second click saves, posting the loaded values back to
            ' EditArbitragePortfolioDetail.
            lobjEdit.PerformClick()
            Assert.StartsWith("/EditArbitragePortfolioDetail?APDID=9&APDAPID=4&APDIndexStockFlag=2&", mobjPosted.Last)
            Assert.Contains("&APDSymbolIndex=BANKNIFTY&APDSeries=EQ&APDWeightage=30&", mobjPosted.Last)
            ' After the save the button shows "&Edit" again, ready to load the next line.
            Assert.Equal("&Edit", lobjEdit.Text)
        Finally
            lobjForm.Close()
            mobjListener.Close()
        End Try
    End Sub

End Class
