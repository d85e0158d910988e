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
                Assert.Equal(Keys.F1, lobjBuy.ShortcutKeys)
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
End Class
