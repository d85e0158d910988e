Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The key map's actions in a screen's right-click menu, as the login hands the key map on.
''' </summary>
Public Class KeyMapMenuTests

    ''' <summary>
    ''' The order book, opened by its key, offers the main window's keyed actions in its menu, and
    ''' its Buy opens the buy window as F1 does.
    ''' </summary>
    <Fact>
    Public Sub TheOrderBooksMenuOffersTheKeyMapsBuyWhichOpensTheBuyWindow()
        Using lobjFolder As New RunnerFolder("KeyMap1.db", "KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjMDI As New frmMDI
            Try
                LoginTests.StartAs(lobjMDI, "trader1")
                lobjMDI.CallKeyMappedFunction(New KeyEventArgs(Keys.F3))
                Dim lobjBook As Form = lobjMDI.MdiChildren.OfType(Of frmListOrders)().Single()
                Dim lobjBuy As ToolStripMenuItem = lobjBook.ContextMenuStrip.Items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Buy")
                Assert.Equal("F1", lobjBuy.ShortcutKeyDisplayString)
                modMDI.gfrmFloatingOrder = Nothing
                lobjBuy.PerformClick()
                Assert.True(modMDI.gfrmFloatingOrder IsNot Nothing AndAlso modMDI.gfrmFloatingOrder.Visible)
            Finally
                If modMDI.gfrmFloatingOrder IsNot Nothing Then modMDI.gfrmFloatingOrder.Dispose()
                modMDI.gfrmFloatingOrder = Nothing
                modMDI.gfrmMDIMain = Nothing
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
                GUI.cmpForm.FormsHash = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The order book's Market Depth item, its key (F5) and its Buy key (F1) act on the book's
    ''' selected row, a future here, as the book hands itself on: the depth and the order window
    ''' show that future.
    ''' </summary>
    <Fact>
    Public Sub TheOrderBooksMarketDepthAndBuyKeyOpenTheSelectedRowsScrip()
        Using lobjFolder As New RunnerFolder("KeyMap1.db", "KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjMDI As New frmMDI
            MarketWatchMenuTests.WriteMasters("INSERT INTO ZALVITROContracts VALUES (600001, 600001, 'FUTSTK', '', 'ALPHA', 1830124800, '30 Dec 2027', 'DEC', -1, 'XX', 'XX', 0, 250, 0, 'ALPHA27DECFUT', '600001', 1, 1, 5, 1);")
            Try
                LoginTests.StartAs(lobjMDI, "trader1")
                lobjMDI.CallKeyMappedFunction(New KeyEventArgs(Keys.F3))
                Dim lobjBook As frmListOrders = lobjMDI.MdiChildren.OfType(Of frmListOrders)().Single()
                lobjBook.RefreshForm(OrderEntryTests.FUTURE_BOOK, "")
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                lobjList.SetFocusNSelection(0, True)
                lobjBook.ContextMenuStrip.Items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Market Depth").PerformClick()
                Assert.True(modMDI.gfrmMarketByPrice.Is_ScripPresent(1, 2, 600001))
                ' The item's key (F5), pressed in the list, runs it before the book's own F5 (its search).
                modMDI.gfrmMarketByPrice = Nothing
                Dim lobjKey As Message = Message.Create(lobjList.Handle, &H100, New IntPtr(Keys.F5), IntPtr.Zero)
                If Not lobjList.PreProcessMessage(lobjKey) Then GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjList, {lobjKey})
                Assert.True(modMDI.gfrmMarketByPrice IsNot Nothing AndAlso modMDI.gfrmMarketByPrice.Is_ScripPresent(1, 2, 600001))
                GetType(Form).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjBook, {New KeyEventArgs(Keys.F1)})
                Dim lobjOrder As OrderEntry.OrderInfo = CType(modMDI.gfrmFloatingOrder.Controls.Find("ctlBuySellControl", True)(0), OrderEntry.BuySellControl).GetOrdersInfo()(0)
                Assert.Equal({"600001", "ALPHA"}, {CStr(lobjOrder.Token), CType(lobjOrder, OrderEntry.DerivativesOrderEntry).Symbol})
            Finally
                If modMDI.gfrmFloatingOrder IsNot Nothing Then modMDI.gfrmFloatingOrder.Dispose()
                modMDI.gfrmFloatingOrder = Nothing
                modMDI.gfrmMDIMain = Nothing
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
                GUI.cmpForm.FormsHash = Nothing
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The trade book's Buy key (F1), pressed in its list, acts on its own selected row, a future of
    ''' BETA, after the order book's right-click menu, whose Buy shows the same key, was shown once.
    ''' </summary>
    <Fact>
    Public Sub ABooksBuyKeyActsOnItsOwnRowAfterAnotherBooksMenuWasShown()
        Const TRADES As String = "0||2|8~TRID|Exch|Market|Token|Symbol|Buy/Sell|Qty|Price~N|S|S|N|S|S|N|N~40|80|80|60|80|60|40|60~1|2|3|4|5|6|7|8" &
            "~1|ZALVITRO|Derivative|600002|BETA|BUY|250|810~|||||250||"
        Using lobjFolder As New RunnerFolder("KeyMap1.db", "KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjMDI As New frmMDI
            MarketWatchMenuTests.WriteMasters("INSERT INTO ZALVITROContracts VALUES (600001, 600001, 'FUTSTK', '', 'ALPHA', 1830124800, '30 Dec 2027', 'DEC', -1, 'XX', 'XX', 0, 250, 0, 'ALPHA27DECFUT', '600001', 1, 1, 5, 1);" &
                                              "INSERT INTO ZALVITROContracts VALUES (600002, 600002, 'FUTSTK', '', 'BETA', 1830124800, '30 Dec 2027', 'DEC', -1, 'XX', 'XX', 0, 250, 0, 'BETA27DECFUT', '600002', 1, 1, 5, 1);")
            Try
                LoginTests.StartAs(lobjMDI, "trader1")
                lobjMDI.CallKeyMappedFunction(New KeyEventArgs(Keys.F3))
                Dim lobjOrders As frmListOrders = lobjMDI.MdiChildren.OfType(Of frmListOrders)().Single()
                lobjOrders.RefreshForm(OrderEntryTests.FUTURE_BOOK, "")
                Dim lobjOrderList As InheritedList.InheritedVirtualListfast = CType(lobjOrders.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                lobjOrderList.SetFocusNSelection(0, True)
                lobjOrderList.ContextMenuStrip.Show(lobjOrderList, Drawing.Point.Empty)
                lobjOrderList.ContextMenuStrip.Close()
                lobjMDI.CallKeyMappedFunction(New KeyEventArgs(Keys.F8))
                Dim lobjTrades As frmListTrades = lobjMDI.MdiChildren.OfType(Of frmListTrades)().Single()
                lobjTrades.RefreshForm(TRADES)
                Dim lobjTradeList As InheritedList.InheritedVirtualListfast = CType(lobjTrades.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                lobjTradeList.SetFocusNSelection(0, True)
                ' A key down in the list goes to the keys of the menus first, then to the list and its book.
                Dim lobjKey As Message = Message.Create(lobjTradeList.Handle, &H100, New IntPtr(Keys.F1), IntPtr.Zero)
                If Not lobjTradeList.PreProcessMessage(lobjKey) Then GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjTradeList, {lobjKey})
                Dim lobjOrder As OrderEntry.OrderInfo = CType(modMDI.gfrmFloatingOrder.Controls.Find("ctlBuySellControl", True)(0), OrderEntry.BuySellControl).GetOrdersInfo()(0)
                Assert.Equal({"600002", "BETA"}, {CStr(lobjOrder.Token), CType(lobjOrder, OrderEntry.DerivativesOrderEntry).Symbol})
            Finally
                If modMDI.gfrmFloatingOrder IsNot Nothing Then modMDI.gfrmFloatingOrder.Dispose()
                modMDI.gfrmFloatingOrder = Nothing
                modMDI.gfrmMDIMain = Nothing
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
                GUI.cmpForm.FormsHash = Nothing
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub
End Class
