Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Offer for sale: the screen lists the server's offers and bids on the first with the quantity and
''' price typed, in whole lots only; the OFS book changes the price of the bids checked in it.
''' </summary>
Public Class OFSTests

    Private Const OFFERS As String = "0||1|6~ScripCode|Symbol|FLOORPRICE|TICKPRICE|MIN_BID_QTY|OpenDateTime~SRN|SLA|SRN|SRN|SRN|SLA~88|64|96|88|104|168~1|2|3|4|5|6~532540|GAMMA|3850|5|10|15-Dec-2026 09:15:00"

    ''' <summary>Waits, 10 s at most, until pobjDone holds.</summary>
    Friend Shared Sub WaitFor(ByVal pobjDone As Func(Of Boolean))
        Dim ldtmUntil As Date = Now.AddSeconds(10)
        While Not pobjDone() AndAlso Now < ldtmUntil
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    <Fact>
    Public Sub AnOFSBidOfWholeLotsGoesToTheServerWithTheOffersScripQuantityAndPrice()
        Dim lobjRequests As New List(Of String)
        ' The quote watch is copied on the user's database: not on one an earlier test left open.
        If modMDI.gobjSQLLiteUserScreenFieldsCon IsNot Nothing Then modMDI.gobjSQLLiteUserScreenFieldsCon.Close()
        modMDI.gobjSQLLiteUserScreenFieldsCon = Nothing
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = Serve(lobjRequests, OFFERS, "0|Order 1000000001 Pending|0")
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "Masters.db") & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) &
                        "INSERT INTO Securities VALUES (532540, 'GAMMA', 'EQ', 'GAMMA LTD', '', 532540, 0, 1, 0, 5, 0, '532540', 'GAMMA', 'A', 1);"
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            Try
                frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper("0|Login successful|1|18~" & LoginTests.FIELDS & "~S~1~1~1|abc123|Trader|One|CLIENT1|1|1|0|0|0|0|1|0|1|1|0|1^1^1^1|"))
                Using lobjForm As New frmOFS
                    ' As in the terminal, the offers arrive while the screen is still loading.
                    AddHandler lobjForm.Load, Sub()
                                                  Threading.SpinWait.SpinUntil(Function() lobjRequests.Count > 0, 10000)
                                                  Threading.Thread.Sleep(300)
                                              End Sub
                    lobjForm.Show()
                    Dim lobjList As ListView = CType(lobjForm.Controls.Find("ctlInheritedList", True)(0), ListView)
                    WaitFor(Function() lobjForm.Controls.Find("txtSymbol", True)(0).Text <> "" OrElse lobjList.SelectedItems.Count > 0)
                    ' The offer's row is drawn: its place on the screen shows more than one colour.
                    Dim lobjRow As Drawing.Rectangle = Drawing.Rectangle.Intersect(lobjList.RectangleToScreen(lobjList.Items(0).Bounds), Screen.PrimaryScreen.Bounds)
                    Dim lobjDrawn As Func(Of Boolean) = Function()
                                                            Using lobjShot As New Drawing.Bitmap(lobjRow.Width, lobjRow.Height), lobjGraphics As Drawing.Graphics = Drawing.Graphics.FromImage(lobjShot)
                                                                lobjGraphics.CopyFromScreen(lobjRow.Location, Drawing.Point.Empty, lobjRow.Size)
                                                                Return Enumerable.Range(0, lobjShot.Width * lobjShot.Height).Select(Function(p) lobjShot.GetPixel(p Mod lobjShot.Width, p \ lobjShot.Width)).Distinct.Count > 1
                                                            End Using
                                                        End Function
                    WaitFor(lobjDrawn)
                    Assert.True(lobjDrawn())
                    ' The quote watch, copied from the shipped template of a ZALVITRO offer, lists the offer's scrip.
                    Dim lobjWatch As Object = lobjForm.Controls.Find("ctlMarketWatchControl", True)(0)
                    WaitFor(Function() lobjWatch.GetKeys(-1, -1) IsNot Nothing)
                    Assert.Contains("532540", CStr(lobjWatch.GetKeys(-1, -1)))
                    lobjForm.Controls.Find("btnOFSBuy", True)(0).Select()
                    CType(lobjForm.Controls.Find("btnOFSBuy", True)(0), Button).PerformClick()
                    Assert.Equal({"GAMMA", "10"}, {lobjForm.Controls.Find("txtSymbol", True)(0).Text, lobjForm.Controls.Find("txtQuantity", True)(0).Text})
                    lobjForm.Controls.Find("txtPrice", True)(0).Text = "3900"
                    lobjForm.Controls.Find("txtQuantity", True)(0).Text = "15"
                    Dim lobjBuy As Button = CType(lobjForm.Controls.Find("btnBuy", True)(0), Button)
                    Assert.Contains("multiple of 10", AdminTests.MessageOf(Sub() lobjBuy.PerformClick()))
                    lobjForm.Controls.Find("txtQuantity", True)(0).Text = "20"
                    lobjBuy.PerformClick()
                    WaitFor(Function() lobjRequests.Count > 1)
                    Dim lstrBid As String = lobjRequests.Last
                    Assert.StartsWith("/AddOrder?", lstrBid)
                    For Each lstrField As String In {"OEToken=532540", "OEMarket=7", "OEVolume=20", "OEPrice=3900", "OEBuySellIndicator=1"}
                        Assert.Contains("&" & lstrField & "&", "&" & lstrBid.Substring(10) & "&")
                    Next
                    ' A bid of another category is modified at its own price: the category's change does not reset it.
                    lobjForm.EditOrder(New frmOFS.OFSOrderEntry With {.Exchange = "ZALVITRO", .Market = "OFS", .Token = 532540, .Symbol = "GAMMA", .Price = "3910", .Volume = "20", .BackOfficeId = "CLIENT1", .BookType = "1", .CACode = 48})
                    Assert.Equal({"MF", "3910"}, {lobjForm.Controls.Find("cboCategory", True)(0).Text, lobjForm.Controls.Find("txtPrice", True)(0).Text})
                End Using
            Finally
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The OFS book lists with its totals (the key map's common names of its columns) and its check
    ''' boxes; Modify sends the checked bids' ids with the price typed.
    ''' </summary>
    <Fact>
    Public Sub TheOFSBookModifiesThePriceOfTheCheckedBids()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        Dim lobjRequests As New List(Of String)
        Dim lobjTimer As New Timer With {.Interval = 50}
        Const BIDS As String = "0||2|6~OEID|Exch|Market|Symbol|Qty|Pending Qty|Price|Value~N|S|S|S|N|N|N|N~40|80|80|80|40|80|60|60~1|2|3|4|5|6|7|8~7|ZALVITRO|OFS|GAMMA|20|20|3900|78000~||||20|20||78000"
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = Serve(lobjRequests, BIDS, "0|Order 1000000007 modified, Pending|0"), lobjBook As New frmOFSBulkOrderModificationBook
            modMDI.gobjKeyMapController = New KeyMaps.KeyMapController(7, "Trading")
            GUI.cmpForm.FormColumnHash = modMDI.gobjKeyMapController.FormColumnHash
            Try
                lobjBook.Show()
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                WaitFor(Function() lobjList.GetItemCount > 0 AndAlso lobjBook.Controls.Find("btnEditorder", True)(0).Enabled)
                lobjList.Items(0).Checked = True
                lobjBook.Controls.Find("txtPrice", True)(0).Text = "3925"
                ' Yes to the question, then OK to the answer, as the user clicks them.
                AddHandler lobjTimer.Tick, Sub()
                                               Dim lobjDialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                               If lobjDialog IsNot Nothing Then StartTests.Buttons(lobjDialog).First(Function(b) b.Text = "Yes" OrElse b.Text = "OK").PerformClick()
                                           End Sub
                lobjTimer.Start()
                CType(lobjBook.Controls.Find("btnEditorder", True)(0), Button).PerformClick()
                Assert.Equal("/EditBulkOFSOrders?BULKOLDIDS=7&OEPrice=3925", String.Join("&", lobjRequests.Last.Split("&"c).Take(2)))
            Finally
                lobjTimer.Stop()
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
            End Try
        End Using
    End Sub

End Class
