' These tests drive frmPortfolioMapping against the test server that Serve starts. The answer
' function picks its table by servlet and by the posted body: the first portfolio's detail request
' gets one index line, and any other detail request gets two stock lines. Each test picks two
' portfolios and fetches them by control name. It then either calculates and reads the list and
' text boxes, or buys twice and counts the lines in the order files. The form and the listener are
' closed in Finally so the next Serve starts clean.
Imports System.Windows.Forms
Imports Xunit

Partial Public Class PortfolioTests

    ''' <summary>
    ''' These are the detail fields in the order the rows below fill them: Actual Lots is field 8,
    ''' Calculated Quantity field 9 and Actual Amount field 10.
    ''' </summary>
    Private Const COLUMNS As String = "Symbol|Series|Cash Price|Weightage|Future Price|Calculated Amount|Lot Size|Calculated Lots|Actual Lots|Calculated Quantity|Actual Amount|Flag|SecurityKey"

    <Fact>
    Public Sub CalculateSizesTheSecondPortfolioAgainstTheIndexQuantity()
        Dim lobjForm As New Global.Portfolio.frmPortfolioMapping(Serve(
            Function(pstrServlet, pstrBody)
                If pstrServlet = "/ListArbitragePortfolio" Then Return Table("APID|APName|APFutureLeg", "1|Index|1", "2|Banks|1")
                ' Only the request for portfolio 1 has a body starting "APID=1&", and it gets the
                ' single NIFTY line.
                If pstrBody.StartsWith("APID=1&") Then Return Table(COLUMNS, "NIFTY|EQ|5000|100|5010|0|50|0|0|0|0|2|1,2")
                Return Table(COLUMNS, "AAA|EQ|1000|60|1002|0|100|0|0|0|0|1|3,4", "BBB|EQ|500|40|501|0|250|0|0|0|0|1|5,6")
            End Function))
        Try
            lobjForm.Show()
            Find(Of ComboBox)(lobjForm, "cboPortfolios1").SelectedIndex = 0
            ' Index 0 is "Index" (APID 1) and index 1 is "Banks" (APID 2), in the order the
            ' portfolio list answer gives them.
            Find(Of ComboBox)(lobjForm, "cboPortfolios2").SelectedIndex = 1
            Find(Of Button)(lobjForm, "btnFetchPortfolioDetails").PerformClick()
            Find(Of TextBox)(lobjForm, "txtQuantity").Text = "2"
            Find(Of Button)(lobjForm, "btnCalculate").PerformClick()

            ' 2 index units of 100 at 5010: 1002000. Each line takes index 5000 x weightage x 2 /
            ' cash price shares: AAA 600 (6 lots of 100), BBB 800 (3.2 lots, 3 bought of 250).
            Dim lobjSecond As ListView = Find(Of ListView)(lobjForm, "lstPortfolio2")
            ' Serve stores each request as path "?" body, so splitting on "?" keeps only the
            ' servlet: one list request and then one detail request per portfolio.
            Assert.Equal({"/ListArbitragePortfolio", "/ListArbitrageTransaction", "/ListArbitrageTransaction"}, mobjPosted.Select(Function(s) s.Split("?"c)(0)))
            Assert.Equal("1002000", Find(Of TextBox)(lobjForm, "txtTotal1").Text)
            ' For AAA, 5000 x 60 x 2 / 1000 gives 600 shares, which is 6 lots of 100, and 600 x
            ' 1002 = 601200.
            Assert.Equal({"600.00", "6.00", "601200.00"}, {lobjSecond.Items(0).SubItems(9).Text, lobjSecond.Items(0).SubItems(8).Text, lobjSecond.Items(0).SubItems(10).Text})
            ' For BBB the amount uses the lots actually bought: 3 x 250 x 501 = 375750, not 800 x
            ' 501.
            Assert.Equal({"800.00", "3.00", "375750.00"}, {lobjSecond.Items(1).SubItems(9).Text, lobjSecond.Items(1).SubItems(8).Text, lobjSecond.Items(1).SubItems(10).Text})
            Assert.Equal("Total", lobjSecond.Items(2).Text)
            ' 601200 + 375750 = 976950.
            Assert.Equal("976950", Find(Of TextBox)(lobjForm, "txtTotal2").Text)
            ' (1002000 - 976950) / 1002000 = 0.025, shown as 2.5.
            Assert.Equal("2.5", Find(Of TextBox)(lobjForm, "txtDiff").Text)
            Assert.Equal("5010", Find(Of Label)(lobjForm, "lblCalQtyVal").Text)
        Finally
            lobjForm.Close()
            ' Closing the listener makes the server thread's waiting GetContext throw, which ends
            ' the thread.
            mobjListener.Close()
        End Try
    End Sub

    <Fact>
    Public Sub BuyTwiceInOneMinuteKeepsBothOrdersInTheOrderFiles()
        ' The generic names F0 to F21 give a 22-field table, and the single row fills it by
        ' position.
        Dim lstrColumns As String = String.Join("|", Enumerable.Range(0, 22).Select(Function(i) "F" & i))
        Dim lobjForm As New Global.Portfolio.frmPortfolioMapping(Serve(
            Function(pstrServlet, pstrBody)
                If pstrServlet = "/ListArbitragePortfolio" Then Return Table("APID|APName|APFutureLeg", "1|Index|1", "2|Banks|1")
                Return Table(lstrColumns, "AAA|EQ|1000|60|1002|0|100|0|3|0|0|1|0|0|EQ|0|0|XX|22|0|0|NSE")
            End Function))
        ' The files are named as the form names them: its folder's text and the order type.
        Dim lstrBase As String = AppDomain.CurrentDomain.SetupInformation.ApplicationBase
        ' Adding a name and splitting it off again gives the folder that base & "BuyOrders..."
        ' really lands in, whether or not the base path ends in a separator; GetFileName of the
        ' same string gives the matching file-name prefix.
        Dim lstrPath As String = IO.Path.GetDirectoryName(lstrBase & "X")
        Try
            lobjForm.Show()
            Find(Of ComboBox)(lobjForm, "cboPortfolios1").SelectedIndex = 0
            Find(Of ComboBox)(lobjForm, "cboPortfolios2").SelectedIndex = 1
            Find(Of Button)(lobjForm, "btnFetchPortfolioDetails").PerformClick()
            Find(Of ComboBox)(lobjForm, "cboChoice").Text = "MKT"
            Find(Of Button)(lobjForm, "btnBuy").PerformClick()
            Find(Of Button)(lobjForm, "btnBuy").PerformClick()

            ' Each buy writes two lines of 3 lots of 100 AAA: the second buy must not wipe the first.
            Dim lstrOrders As String = String.Concat(IO.Directory.GetFiles(lstrPath, IO.Path.GetFileName(lstrBase & "BuyOrders*.txt")).Select(AddressOf IO.File.ReadAllText))
            ' Splitting on ",AAA," gives one more piece than there are matches, so 4 means two
            ' buys of two lines each.
            Assert.Equal(4, lstrOrders.Split({",AAA,"}, StringSplitOptions.None).Length - 1)
        Finally
            lobjForm.Close()
            mobjListener.Close()
            ' Every order file with the same prefix is removed, so leftovers cannot inflate the
            ' count in a later run.
            For Each lstrFile As String In IO.Directory.GetFiles(lstrPath, IO.Path.GetFileName(lstrBase & "*Orders*.txt"))
                IO.File.Delete(lstrFile)
            Next
        End Try
    End Sub

End Class
