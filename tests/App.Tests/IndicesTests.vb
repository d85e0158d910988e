Imports System.Reflection
Imports Utilities.UtilitiesHelper
Imports Xunit

''' <summary>
''' The indices: the server's index list fills the tables by name and by id that the index
''' screens, alerts and charts look in, and the indices window; the index broadcast moves both.
''' </summary>
Public Class IndicesTests

    Private Const LIST As String = "0|2~Name|Value|High|Low|Open|Close|Change|% Change|52W High|52W Low|Id|Source|Segment|Label" & _
        "~String|Decimal|Decimal|Decimal|Decimal|Decimal|Decimal|Decimal|Decimal|Decimal|String|String|String|String~160|70|70|70|70|70|70|70|70|70|0|0|0|0" & _
        "~S&P ZALVITRO SENSEX|72500|72900|72100|72400|72300|200|0.28|72900|72100|1|1|1|SENSEX~S&P ZALVITRO 100|23150|23210|23020|23100|23080|70|0.30|23210|23020|2|1|1|"

    Private Shared Sub Invoke(ByVal pobjForm As Object, ByVal pstrMethod As String, ByVal ParamArray parrArguments() As Object)
        pobjForm.GetType().GetMethod(pstrMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(pobjForm, parrArguments)
    End Sub

    <Fact>
    Public Sub TheServersIndexListFillsTheTablesAndTheIndicesWindowAndTheBroadcastMovesThem()
        LoginTests.LogIn()
        Using lobjMDI As New frmMDI, lobjIndices As New frmIndices
            Invoke(lobjMDI, "FillIndices", LIST)
            Dim lobjSensex As Indices = CType(modMDI.gobjUtilityScript.gobjIndicesById("1"), Indices)
            Assert.Same(lobjSensex, modMDI.gobjUtilityScript.gobjIndicesByName("S&P ZALVITRO SENSEX"))
            Assert.Equal({"1", "1", "SENSEX", "200"}, {lobjSensex.Source, lobjSensex.Segment, lobjSensex.Label, lobjSensex.ChangeValue})
            ' A blank label shows the name.
            Assert.Equal("S&P ZALVITRO 100", CType(modMDI.gobjUtilityScript.gobjIndicesById("2"), Indices).Label)
            ' A reconnect of the masters, as the charts program's start, keeps them.
            modMDI.InitializeUtilityScrip()
            Assert.Same(lobjSensex, modMDI.gobjUtilityScript.gobjIndicesById("1"))

            ' The indices window shows the list's rows and its ten columns up to 52W Low, then the
            ' hidden ones.
            Invoke(lobjIndices, "RefreshBook", LIST)
            Assert.Equal(2, lobjIndices.ctlIndices.MaxRow)
            Assert.Equal(14, lobjIndices.ctlIndices.MW_Columns_Array.Length)
            Assert.Equal("S&P ZALVITRO 100", lobjIndices.ctlIndices.GetCellData(1, 0))

            Dim lstrLine As String = "72|9:15:0.0|1|1|S&P ZALVITRO SENSEX|72612.50|72912.50|72100.00|72400.00|72300.00|312.50|0.43||"
            Invoke(lobjMDI, "RouteDirectBroadcastMessage", lstrLine)
            lobjIndices.MessageArrived(lstrLine)
            Assert.Equal({"72612.50", "312.50"}, {lobjSensex.Value, lobjSensex.ChangeValue})
            Assert.Equal("72612.50", lobjIndices.ctlIndices.GetCellData(0, 1))
            Assert.Equal("23150", lobjIndices.ctlIndices.GetCellData(1, 1))
        End Using
    End Sub

    ''' <summary>
    ''' The indices board's answer, come on the thread that sent it while the board still loads (when
    ''' Mono's InvokeRequired says False on every thread), is shown on the board's own thread after
    ''' its load, not beside it on the answering thread.
    ''' </summary>
    <Fact>
    Public Sub AnAnswerThatComesWhileTheBoardLoadsIsShownOnItsOwnThread()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, LIST), lobjIndices As New frmIndices
            Dim lintShownMeanwhile As Integer = -1
            AddHandler lobjIndices.Load, Sub()
                                             Dim ldteAsked As Date = Now.AddSeconds(10)
                                             While Received(lobjRequests, Function(r) True) = 0 AndAlso Now < ldteAsked
                                                 Threading.Thread.Sleep(10)
                                             End While
                                             Threading.Thread.Sleep(1000)
                                             lintShownMeanwhile = lobjIndices.ctlIndices.MaxRow
                                         End Sub
            lobjIndices.Show()
            Dim ldteGiveUp As Date = Now.AddSeconds(10)
            While lobjIndices.ctlIndices.MaxRow = 0 AndAlso Now < ldteGiveUp
                Application.DoEvents()
            End While
            Assert.Equal({0, 2}, {lintShownMeanwhile, lobjIndices.ctlIndices.MaxRow})
        End Using
    End Sub

    <Fact>
    Public Sub TheSavedDefaultIndicesFillTheIndicesBarTheBroadcastMovesItAndTheMenuChangesATile()
        LoginTests.LogIn()
        Using lobjMDI As New frmMDI
            Invoke(lobjMDI, "FillIndices", LIST)
            ' An index that the server no longer lists gets no tile.
            modMDI.gstrDefaultIndices = "S&P ZALVITRO SENSEX~GONE"
            lobjMDI.FillIndicesPanel()
            Assert.Equal("S&P ZALVITRO SENSEX", lobjMDI.GetIndicesByTag())
            Dim lobjTile As IndexInfoControl = CType(lobjMDI.pnlIndicesContainer.Controls(0), IndexInfoControl)
            Assert.Equal("SENSEX", lobjTile.IndiceNameText)
            Invoke(lobjMDI, "RouteDirectBroadcastMessage", "72|9:15:0.0|1|1|S&P ZALVITRO SENSEX|72612.50|72912.50|72100.00|72400.00|72300.00|312.50|0.43||")
            Assert.StartsWith("72612.50 (312.50) [0.43%]", lobjTile.IndiceNameValue)
            ' The tile's menu shows another index in it, which the settings then save.
            lobjTile.IndiceMenuItemClick(New IndexInfoControl.IndiceContextMenuItem(CType(modMDI.gobjUtilityScript.gobjIndicesById("2"), Indices), lobjTile.lblIndexName), EventArgs.Empty)
            Assert.StartsWith("23150 (70)", lobjTile.IndiceNameValue)
            Assert.Equal("S&P ZALVITRO 100", lobjMDI.GetIndicesByTag())
            ' With none saved, every index that the server lists.
            modMDI.gstrDefaultIndices = ""
            lobjMDI.FillIndicesPanel()
            Assert.Equal("S&P ZALVITRO 100~S&P ZALVITRO SENSEX", lobjMDI.GetIndicesByTag())
        End Using
    End Sub

    ''' <summary>
    ''' The index bar's tiles take the font that the login reads from the user's settings (as the
    ''' user settings save it), and the default of one who saved none.
    ''' </summary>
    <Fact>
    Public Sub TheIndexTilesTakeTheLoggedInUsersSavedFont()
        LoginTests.LogIn()
        Using lobjMDI As New frmMDI
            modMDI.gfrmMDIMain = lobjMDI
            LoginTests.ShowWithoutLogin(lobjMDI)
            Try
                Invoke(lobjMDI, "FillIndices", LIST)
                modMDI.gstrDefaultIndices = ""
                For Each lobjCase As KeyValuePair(Of String, Drawing.Font) In {New KeyValuePair(Of String, Drawing.Font)("DejaVu Serif,14,2", New Drawing.Font("DejaVu Serif", 14, Drawing.FontStyle.Italic)),
                                                                             New KeyValuePair(Of String, Drawing.Font)(Constants.General.INDICES_FONT, New Drawing.Font("Microsoft Sans Serif", 8.25))}
                    modMDI.gobjIndicesFont = lobjCase.Key
                    lobjMDI.FillIndicesPanel()
                    Windows.Forms.Application.DoEvents()
                    Dim lobjFont As Drawing.Font = CType(lobjMDI.pnlIndicesContainer.Controls(0), IndexInfoControl).lblIndexName.Font
                    Assert.Equal({lobjCase.Value.Name, CStr(lobjCase.Value.Size), lobjCase.Value.Style.ToString}, {lobjFont.Name, CStr(lobjFont.Size), lobjFont.Style.ToString})
                Next
            Finally
                modMDI.gfrmMDIMain = Nothing
            End Try
        End Using
    End Sub

End Class
