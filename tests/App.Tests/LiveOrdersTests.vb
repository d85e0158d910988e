Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Order confirmations that reach the open order book by themselves, through the main window's
''' broadcast connection.
''' </summary>
Public Class LiveOrdersTests

    ''' <summary>
    ''' The user's order book (F3), listing one order, is open while the main window's broadcast
    ''' connection is on the server stand-in: an order of the user's placed and then modified on the
    ''' server is listed in the book, and then shows its new price, and a resting buy shows its fill
    ''' (nothing pending), without a Refresh. self1's books read its local store (on the SQL Server
    ''' Express stand-in), which the order is fetched into.
    ''' </summary>
    <Theory>
    <InlineData("trader1")>
    <InlineData("self1")>
    Public Sub AnOrderPlacedAndModifiedIsListedInTheOpenOrderBook(ByVal pstrUser As String)
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn(pstrUser)))
        modMDI.gobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        Dim Place As Func(Of String, String, RecordSplitter.RecordHelper) = Function(pstrSide, pstrPrice) New RecordSplitter.RecordHelper(modMDI.gobjGetDataForStocks.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"500325", "1", pstrSide, "5", pstrPrice, "", ""}))
        Dim lobjListed As RecordSplitter.RecordHelper = Place("2", "99000")
        If modMDI.gblnZALROROSelf Then modMDI.OpenSQLExpressConnections() : modMDI.DownloadZALROROOrders()
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjMDI As New frmMDI
            BooksTests.WithBookColumns(Sub()
                LoginTests.ShowWithoutLogin(lobjMDI)
                modMDI.gfrmMDIMain = lobjMDI
                ' The broadcast connection is on the stand-in's port beside its HTTP one, as the README's ports file sets it.
                Dim larrServer() As String = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance.SERVER.Split(":"c)
                modMDI.gstrBroadcastServerIP = larrServer(0) & ":" & (CInt(larrServer(1)) + 1)
                GetType(frmMDI).GetMethod("StartTradeStream", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                Try
                    lobjMDI.OpenScreen("frmListOrders")
                    Dim lobjBook As frmListOrders = lobjMDI.MdiChildren.OfType(Of frmListOrders).Single
                    Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                    Dim Listed As Func(Of Func(Of Boolean), Boolean) = Function(pobjDone)
                                                                           Dim ldteGiveUp As Date = Now.AddSeconds(10)
                                                                           While Not pobjDone() AndAlso Now < ldteGiveUp
                                                                               Application.DoEvents()
                                                                           End While
                                                                           Return pobjDone()
                                                                       End Function
                    Listed(Function() lobjList.GetItemCount > 0)
                    Dim lintBefore As Integer = lobjList.GetItemCount
                    Dim lobjAnswer As RecordSplitter.RecordHelper = Place("2", "99000")
                    Dim lstrOrderNumber As String = lobjAnswer.getFieldByName(5, "OEOrderNumber", 1)
                    Dim Row As Func(Of Integer) = Function() Enumerable.Range(0, lobjList.GetItemCount).Where(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("Ex. Order No")) = lstrOrderNumber).DefaultIfEmpty(-1).First
                    Assert.True(Listed(Function() Row() >= 0), "The new order is not listed")
                    Assert.Equal(lintBefore + 1, lobjList.GetItemCount)
                    modMDI.gobjGetDataForStocks.GetDataFromServer("EditOrder", {"OEID", "OEPrice", "", ""}, {lobjAnswer.getFieldByName(5, "OEID", 1), "99100", "", ""})
                    Assert.True(Listed(Function() Row() >= 0 AndAlso CDec(lobjList.GetItemAt(Row(), lobjList.GetColumnIndex("Price"))) = 99100), "The modified price is not listed")
                    Assert.Equal(lintBefore + 1, lobjList.GetItemCount)
                    Dim lstrSell As String = lstrOrderNumber
                    ' A buy far below the market rests, listed open; made a market order, it trades at the last price.
                    lobjAnswer = Place("1", "100")
                    lstrOrderNumber = lobjAnswer.getFieldByName(5, "OEOrderNumber", 1)
                    Assert.True(Listed(Function() Row() >= 0), "The resting buy is not listed")
                    modMDI.gobjGetDataForStocks.GetDataFromServer("EditOrder", {"OEID", "OEPrice", "", ""}, {lobjAnswer.getFieldByName(5, "OEID", 1), "0", "", ""})
                    Assert.True(Listed(Function() Row() >= 0 AndAlso CDec(lobjList.GetItemAt(Row(), lobjList.GetColumnIndex("Pending Qty"))) = 0), "The trade is not listed")
                    Assert.Equal(lintBefore + 2, lobjList.GetItemCount)
                    modMDI.gobjGetDataForStocks.GetDataFromServer("DeleteOrder", {"OEOrderNumber", "", ""}, {lstrSell & "," & lobjListed.getFieldByName(5, "OEOrderNumber", 1), "", ""})
                Finally
                    OrderEntryTests.EndSQLExpressSession()
                    modMDI.gobjReceiveSocket.Disconnect()
                    modMDI.gobjReceiveSocket = Nothing
                    For Each lobjChild As Form In lobjMDI.MdiChildren
                        lobjChild.Close()
                        lobjChild.Dispose()
                    Next
                End Try
            End Sub)
        End Using
    End Sub

End Class
