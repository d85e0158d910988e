' Feeds InheritedList and InheritedVirtualListfast tilde- and pipe-delimited server answers
' through SetMessage. It checks columns, rows, the bold totals row, header-click sorting, colour
' rules and a live row insert. For the colour tests, UseRules installs a shared
' ListColorController whose form entry has id 3. Backs then hosts a list on a form with that name
' and reads back the cell colours. The shared controller is never reset, so each call replaces the
' one before.
Imports InheritedList
Imports MyColorConfiguration
Imports Xunit

' Windows Forms under Mono draws through one native toolkit that is not safe across threads.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A book list as the screens fill it from a server answer: header record, then the names, types,
''' widths and positions of the columns, then the rows.
''' </summary>
Public Class InheritedListTests

    ''' <summary>Clicks a column header as the user does.</summary>
    Private Class ClickableList
        Inherits Global.InheritedList.InheritedList
        Public Sub Click(ByVal pintColumn As Integer)
            ' OnColumnClick is protected; this wrapper runs the same handling as a user clicking
            ' the header.
            OnColumnClick(New ColumnClickEventArgs(pintColumn))
        End Sub
    End Class

    ''' <summary>
    ''' Records are separated by "~": a header whose counts match 3 rows and 3 columns, then column
    ''' names, types, widths and positions, then the rows. Per the assertions below, type SRN gives
    ''' the right-aligned Qty and HRN gives the hidden Id at width 0.
    ''' </summary>
    Private Const BOOK As String = "0||3|3|~Client|Qty|Id~SLA|SRN|HRN~80|60|40~1|2|3~C1|5|11~c2|120|12~C3|40|13"

    Private Shared Function Column(ByVal pobjList As ListView, ByVal pintColumn As Integer) As String()
        Return pobjList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(pintColumn).Text).ToArray()
    End Function

    <Fact>
    Public Sub ServerAnswer_FillsColumnsAndRows_HiddenColumnsAtWidthZero()
        Using lstBook As New Global.InheritedList.InheritedList
            lstBook.SetMessage(BOOK)
            Assert.Equal({"Client", "Qty", "Id"}, lstBook.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text).ToArray())
            Assert.Equal(80, lstBook.Columns(0).Width)
            Assert.Equal(HorizontalAlignment.Right, lstBook.Columns(1).TextAlign)
            Assert.Equal(0, lstBook.Columns(2).Width)
            Assert.Equal({"C1", "c2", "C3"}, Column(lstBook, 0))
            Assert.Equal({"11", "12", "13"}, Column(lstBook, 2))
            ' GetColumnIndex trims and ignores case, so " qty " finds index 1; an unknown name
            ' returns -999.
            Assert.Equal(1, lstBook.GetColumnIndex(" qty "))
            Assert.Equal(-999, lstBook.GetColumnIndex("Rate"))
        End Using
    End Sub

    <Fact>
    Public Sub TotalsRow_IsBold()
        Using lstBook As New Global.InheritedList.InheritedList
            ' The last header field, 2, makes TotalIncluded true, and the row at index 2
            ' ("Total|165|") is drawn bold while the other rows are not.
            lstBook.SetMessage("0||3|3|2~Client|Qty|Id~SLA|SRN|HRN~80|60|40~1|2|3~C1|5|11~c2|120|12~Total|165|")
            Assert.True(lstBook.TotalIncluded)
            Assert.True(lstBook.Items(2).SubItems(1).Font.Bold)
            Assert.False(lstBook.Items(1).SubItems(1).Font.Bold)
        End Using
    End Sub

    <Fact>
    Public Sub NumberColumn_SortsLargestFirst_ThenSmallestFirstOnSecondClick()
        Using lstBook As New ClickableList
            lstBook.CreateControl()
            lstBook.SetMessage(BOOK)
            lstBook.Click(1)
            ' Qty is compared as a number: 120 > 40 > 5. Text order would have put "5" first in a
            ' descending sort.
            Assert.Equal({"120", "40", "5"}, Column(lstBook, 1))
            lstBook.Click(1)
            Assert.Equal({"5", "40", "120"}, Column(lstBook, 1))
            lstBook.Click(0)
            ' The Client column sorts ascending, ignoring case. An ordinal compare would give C1,
            ' C3, c2.
            Assert.Equal({"C1", "c2", "C3"}, Column(lstBook, 0))
        End Using
    End Sub

    ''' <summary>
    ''' The colour rules of the form that holds the list, as the colour settings keep them.
    ''' </summary>
    Private Shared Sub UseRules(ByVal ParamArray pobjRules() As ColorInfo)
        Dim objController As New ColorController(0)
        objController.FormMasterCollection = New FormMasterCollection
        ' Id 3 ties the form name "frmListOrders" to rules created with FormId 3.
        objController.FormMasterCollection.Add("frmListOrders", New FormMaster With {.Id = 3, .Name = "frmListOrders"})
        objController.ColorInfoCollection = New ColorInfoCollection
        For Each objRule As ColorInfo In pobjRules
            objController.ColorInfoCollection.Add(objRule)
        Next
        ' A shared setting: every list loaded afterwards uses these rules until UseRules runs
        ' again.
        Global.InheritedList.InheritedList.ListColorController = objController
    End Sub

    Private Shared Function Rule(ByVal pstrColumn As String, ByVal pstrCondition As String, ByVal pstrValue As String, ByVal pintPriority As Integer, ByVal pobjBack As Color) As ColorInfo
        Return New ColorInfo With {.FormId = 3, .ColumnIdentifier = pstrColumn, .ComparisonCondition = pstrCondition,
                                   .CompareValue = pstrValue, .Priority = pintPriority, .BackColor = pobjBack, .ForeColor = Color.White}
    End Function

    Private Shared Function Backs(ByVal pobjRules() As ColorInfo) As Color()
        UseRules(pobjRules)
        ' The host form's name matches the FormMaster entry, which is what selects the id-3 rules
        ' for this list.
        Using frmListOrders As New Form With {.Name = "frmListOrders"}
            Dim lstBook As New Global.InheritedList.InheritedList
            frmListOrders.Controls.Add(lstBook)
            lstBook.SetMessage(BOOK)
            ' Only column 0's colour is read, even though the rules compare Qty, so a match
            ' colours more than the compared cell.
            Return lstBook.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(0).BackColor).ToArray()
        End Using
    End Function

    <Fact>
    Public Sub ColourRules_MatchTheirCondition_TextIgnoringCase()
        ' Qty >= 40 matches rows 1 (120) and 2 (40) but not row 0 (5). "C2" matches "c2" in row 1
        ' despite the different case.
        Dim objBacks() As Color = Backs({Rule("Qty", Constants.General.GreatorThenEqualTo, "40", 1, Color.Red),
                                        Rule("client", Constants.General.Equal, "C2", 2, Color.Blue)})
        Assert.NotEqual(Color.Red.ToArgb(), objBacks(0).ToArgb())
        Assert.Equal(Color.Red.ToArgb(), objBacks(2).ToArgb())
        ' Row 2 matches both; the rule with priority 1 is applied last and wins.
        Assert.Equal(Color.Red.ToArgb(), objBacks(1).ToArgb())

        objBacks = Backs({Rule("Qty", Constants.General.SmallerThen, "40", 1, Color.Green),
                          Rule("Qty", "<>", "40", 2, Color.Blue)})
        Assert.Equal(Color.Green.ToArgb(), objBacks(0).ToArgb())
        Assert.DoesNotContain(objBacks.Skip(1), Function(c) c.ToArgb() = Color.Green.ToArgb() OrElse c.ToArgb() = Color.Blue.ToArgb())

        ' A value with decimals compares by its number.
        objBacks = Backs({Rule("Qty", Constants.General.GreatorThen, "39.5", 1, Color.Red)})
        ' 5 > 39.5 is false, while 120 and 40 are both greater, giving False, True, True.
        Assert.Equal({False, True, True}, objBacks.Select(Function(c) c.ToArgb() = Color.Red.ToArgb()).ToArray())
    End Sub

    ''' <summary>
    ''' A live row after the user reordered the columns of an empty book: the row class of the earlier load is kept, so
    ''' a cell the new column no longer types fails twice; it is logged and left at its default, and the row is added.
    ''' </summary>
    <Fact>
    Public Sub LiveRow_AfterAnEmptyReloadWithOtherColumns_IsStillAdded()
        ' Snapshot of the startup folder; Finally deletes every entry that appears after it,
        ' including the copied databases.
        Dim lstrBefore As New HashSet(Of String)(IO.Directory.GetFileSystemEntries(Application.StartupPath))
        Try
            For Each lstrDb As String In {"Screens.db", "UserScreenFields.db"}
                ' A database is copied only when missing, so an existing file is neither
                ' overwritten nor deleted.
                If Not IO.File.Exists(IO.Path.Combine(Application.StartupPath, lstrDb)) Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, lstrDb), IO.Path.Combine(Application.StartupPath, lstrDb))
            Next
            Using lstWatch As New InheritedVirtualListfast With {.ScreenId = "141"}
                lstWatch.SetMessage("0||1|2|~Symbol|Buy Qty~SLA|SRN~80|70~1|2~ALPHA|10")
                lstWatch.ColumnsChanged = True
                lstWatch.SetMessage("0||0|2|~Buy Qty|Symbol~SRN|SLA~70|80~1|2")
                lstWatch.insertItem(New RecordSplitter.RecordHelper("0||1|2|~Buy Qty|Symbol~SRN|SLA~70|80~1|2~20|GAMMA"), 5, Nothing)
                ' The reload had zero rows, so the only item is the inserted one.
                Assert.Equal(1, lstWatch.Items.Count)
            End Using
        Finally
            For Each lstrEntry As String In IO.Directory.GetFileSystemEntries(Application.StartupPath).Where(Function(e) Not lstrBefore.Contains(e))
                If IO.Directory.Exists(lstrEntry) Then IO.Directory.Delete(lstrEntry, True) Else IO.File.Delete(lstrEntry)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub BulkOrderType_Market_IsSentAsMarket()
        ' The contract lookup trims and ignores case, so " market " maps to the market value.
        Assert.Equal(CStr(Constants.General.ORDER_TYPE_MKT_VALUE), InheritedVirtualListfast.GetOrderTypeIdContract(" market "))
        Assert.Equal(CStr(Constants.General.ORDER_TYPE_LIMIT_VALUE), InheritedVirtualListfast.GetOrderTypeIdContract("Limit"))
    End Sub

End Class
