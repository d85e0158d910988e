Imports System.IO
Imports ExportData
Imports Xunit

Public Class ExportTests

    <Fact>
    Public Sub ExcelExportWritesTheListRowsWithoutItsHiddenColumns()
        Dim lobjList As New InheritedList.InheritedList
        lobjList.ControlIndex = 1
        lobjList.Title = ""
        lobjList.Columns.Add("Symbol", 100)
        lobjList.Columns.Add("Hidden", 0)
        lobjList.Columns.Add("Qty", 80)
        lobjList.Items.Add(New ListViewItem(New String() {"ACC", "x", "10"}))
        lobjList.Items.Add(New ListViewItem(New String() {"INFY", "y", "5"}))
        Dim larrLines() As String = ExportedToExcel(lobjList, Nothing)
        Assert.StartsWith(frmExport.FormName & ",User: dealer1,Export Time: ", larrLines(0))
        ' Row 1 holds three cells (title, user, time), so every row of the sheet is three columns wide.
        Assert.Equal(New String() {"Symbol,Qty,", "ACC,10,", "INFY,5,"}, larrLines.Skip(1).ToArray())
    End Sub

    ''' <summary>
    ''' Of two lists, each loses its own hidden columns only: the second's hidden first column leaves the first list's
    ''' Symbol in place.
    ''' </summary>
    <Fact>
    Public Sub ExcelExportOfTwoListsDropsEachListsOwnHiddenColumns()
        Dim lobjOrders As New InheritedList.InheritedList With {.ControlIndex = 1, .Title = "Orders"}
        lobjOrders.Columns.Add("Symbol", 100)
        lobjOrders.Columns.Add("Hidden", 0)
        lobjOrders.Columns.Add("Qty", 80)
        lobjOrders.Items.Add(New ListViewItem(New String() {"ACC", "x", "10"}))
        Dim lobjTrades As New InheritedList.InheritedList With {.Title = "Trades"}
        lobjTrades.Columns.Add("Id", 0)
        lobjTrades.Columns.Add("Price", 80)
        lobjTrades.Items.Add(New ListViewItem(New String() {"7", "810"}))
        Assert.Equal(New String() {"Symbol,Qty,", "ACC,10,", ",,", "Trades,,", "Price,,", "810,,"}, ExportedToExcel(lobjOrders, lobjTrades).Skip(1).ToArray())
    End Sub

    ''' <summary>Exports the lists through the export screen's button, as the terminal's Export to Excel opens it; the sheet's rows.</summary>
    Private Shared Function ExportedToExcel(ByVal pobjList1 As InheritedList.InheritedList, ByVal pobjList2 As InheritedList.InheritedList) As String()
        frmExport.ListViewCtl1 = pobjList1
        frmExport.ListViewCtl2 = pobjList2
        frmExport.UserName = "dealer1"
        frmExport.FormName = "Export_" & Guid.NewGuid.ToString("N")
        Dim lstrFile As String = Path.Combine(Path.GetTempPath(), frmExport.FormName & ".csv")

        ' Message boxes that the export raises are answered by closing them.
        Dim lobjCloser As New Timer With {.Interval = 100}
        AddHandler lobjCloser.Tick, Sub()
                                        For Each lobjOpen As Form In Application.OpenForms.Cast(Of Form).ToList()
                                            If lobjOpen.Modal Then lobjOpen.Close()
                                        Next
                                    End Sub
        lobjCloser.Start()
        Dim lobjForm As New frmExport
        Try
            lobjForm.Show()
            DirectCast(lobjForm.Controls.Find("btnExport", True)(0), Button).PerformClick()
            Dim ldtmEnd As Date = Date.Now.AddSeconds(20)
            While Not lobjForm.IsDisposed AndAlso Date.Now < ldtmEnd
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            End While

            Return File.ReadAllLines(lstrFile)
        Finally
            lobjCloser.Dispose()
            If Not lobjForm.IsDisposed Then lobjForm.Dispose()
            File.Delete(lstrFile)
        End Try
    End Function
End Class
