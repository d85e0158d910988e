Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The main window's Export on an active market watch, its Load Layout, and the colour rules of the
''' books as the order book draws them.
''' </summary>
Public Class WatchLayoutColourTests

    ''' <summary>
    ''' A watch of the scrips ALPHA and BETA (500325^1^1, 500112^1^1) with the last trade price alone.
    ''' </summary>
    Private Shared ReadOnly WATCH As String = String.Join("~", "0||19", "5|7|MW5|1|3|7||7||||||^0^0||1|N|1||", "0||1|14", "43|8|0|0|Last Trade Price|||2|0|2|8|||",
        "0||2|77", "61||1|1|500325||||2450" & New String("|"c, 69), "61||1|1|500112||||810" & New String("|"c, 69), "0||2|6", "8|1|1|500325|1|", "9|1|1|500112|1|")

    ''' <summary>
    ''' Export on an active market watch, which holds no list, writes the watch's rows through the
    ''' watch's own Export As CSV: its shown columns, then a line a scrip.
    ''' </summary>
    <Fact>
    Public Sub ExportOnAnActiveMarketWatchWritesTheWatchsRows()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Dim lstrFile As String = Nothing
        Using lobjServer As Net.HttpListener = TestServer.Serve(lobjRequests, WATCH), lobjMDI As New frmMDI
            modMDI.gfrmMDIMain = lobjMDI
            Try
                LoginTests.ShowWithoutLogin(lobjMDI)
                Dim lobjWatch As New frmMultiLegMW With {.MarketWatchId = 5, .MdiParent = lobjMDI}
                lobjWatch.Show()
                lobjWatch.LoadMultiLegMW(5)
                ' The file is named after the watch as it loaded.
                lstrFile = IO.Path.Combine(IO.Path.GetTempPath(), CStr(GetType(frmMultiLegMW).GetField("mstrMarketWatchName", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(lobjWatch)) & ".csv")
                IO.File.Delete(lstrFile)
                GetType(frmMDI).GetMethod("mnu_ExportToExcel_Clicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                Dim ldtmEnd As Date = Date.Now.AddSeconds(10)
                While Not IO.File.Exists(lstrFile) AndAlso Date.Now < ldtmEnd
                    Threading.Thread.Sleep(50)
                End While
                Threading.Thread.Sleep(200)
                Assert.Equal({"Last Trade Price", "2450", "810"}, IO.File.ReadAllLines(lstrFile))
            Finally
                modMDI.gfrmMarketWatch.Clear()
                modMDI.gfrmMDIMain = Nothing
                If lstrFile IsNot Nothing Then IO.File.Delete(lstrFile)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Load Layout reads the layout that Save Layout stored for the user and puts an open window
    ''' that it names back at its place and size.
    ''' </summary>
    <Fact>
    Public Sub LoadLayoutPutsAnOpenWindowWhereTheSavedLayoutHasIt()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        If modMDI.gobjSQLLiteUserScreenFieldsCon IsNot Nothing Then modMDI.gobjSQLLiteUserScreenFieldsCon.Close()
        modMDI.gobjSQLLiteUserScreenFieldsCon = Nothing
        Using lobjFolder As New RunnerFolder(Constants.General.DATABASE_USER_SCREEN_FIELDS & ".db"), lobjMDI As New frmMDI
            Try
                Assert.True(Utilities.LocalDbUtility.OpenUserSpecificDatabase(modMDI.gobjSQLLiteUserScreenFieldsCon, 7, Constants.General.DATABASE_USER_SCREEN_FIELDS, False))
                UserWindowSettings.OpenTable(modMDI.gobjSQLLiteUserScreenFieldsCon, 7)
                Dim lobjSaved As New Hashtable From {{"FRMLISTACTIVITYLOG", New GUI.WindowLocationAndSize("FRMLISTACTIVITYLOG", 40, 30, 500, 300)}}
                UserWindowSettings.SaveWindowsLocationAndSize(modMDI.gobjSQLLiteUserScreenFieldsCon, lobjSaved, False)
                GUI.FormDetails.SaveWindowsLocationAndSize = True
                LoginTests.ShowWithoutLogin(lobjMDI)
                Dim lobjWindow As New GUI.cmpForm With {.Name = "frmListActivityLog", .MdiParent = lobjMDI, .StartPosition = FormStartPosition.Manual, .Location = New Point(200, 150), .Size = New Size(320, 200)}
                lobjWindow.Show()
                GetType(frmMDI).GetMethod("mnu_LoadLayout_Clicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                Assert.Equal(New Rectangle(40, 30, 500, 300), lobjWindow.Bounds)
            Finally
                GUI.FormDetails.SaveWindowsLocationAndSize = False
                modMDI.gobjSQLLiteUserScreenFieldsCon.Close()
                modMDI.gobjSQLLiteUserScreenFieldsCon = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A colour rule saved for the order book (Buy/Sell = BUY on navy) colours its buy rows, and
    ''' no other, with colours on.
    ''' </summary>
    <Fact>
    Public Sub ASavedColourRuleColoursTheMatchingRowsOfTheOrderBook()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        Const ORDERS As String = "0||2|10~OEID|Exch|Market|Symbol|Buy/Sell|Qty|Pending Qty|Price|Value|Status~N|S|S|S|S|N|N|N|N|S~40|80|80|80|60|40|80|60|60|80~1|2|3|4|5|6|7|8|9|10" &
            "~1|ZALVITRO|Equity|ALPHA|Buy|10|10|2400|24000|Pending~2|ZALVITRO|Equity|BETA|Sell|2|0|800|1600|Traded"
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", Constants.General.DATABASE_USER_SCREEN_FIELDS & ".db"), lobjServer As Net.HttpListener = TestServer.Serve(New List(Of String), ORDERS), lobjBook As New frmListOrders
            modMDI.gobjKeyMapController = New KeyMaps.KeyMapController(7, "Trading")
            GUI.cmpForm.FormColumnHash = modMDI.gobjKeyMapController.FormColumnHash
            Try
                ' The terminal's last user, 8, read its colour rules before this user's login.
                Dim lobjLastUser As New MyColorConfiguration.ColorController(8, Application.StartupPath, False)
                Dim lobjColours As New MyColorConfiguration.ColorController(7, Application.StartupPath, False)
                Assert.True(lobjColours.AddInfo(New MyColorConfiguration.ColorInfo With {.FormId = lobjColours.GetFormID_FromFormName("frmListOrders"), .Description = "Buys",
                    .ColumnIdentifier = "BUY/SELL", .ComparisonCondition = "=", .CompareValue = "BUY", .BackColor = Color.Navy, .ForeColor = Color.White,
                    .Font = New Font("Tahoma", 8), .Priority = 1, .ShowInfo = True, .IsListView = True}, Nothing))
                FasTradeListview.ObjectListView.ListColorController = lobjColours
                FasTradeListview.ObjectListView.UseColor = True
                lobjBook.Show()
                lobjBook.RefreshForm(ORDERS, "")
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                Assert.Equal({Color.Navy.ToArgb, Color.White.ToArgb}, {lobjList.MakeListViewItem(0).BackColor.ToArgb, lobjList.MakeListViewItem(0).ForeColor.ToArgb})
                Assert.NotEqual(Color.Navy.ToArgb, lobjList.MakeListViewItem(1).BackColor.ToArgb)
                ' The rule is kept in this user's store: user 8's next login finds none, this user's finds it.
                Assert.Equal({0, 1}, {New MyColorConfiguration.ColorController(8, Application.StartupPath, False).ColorInfoCollection.Count, New MyColorConfiguration.ColorController(7, Application.StartupPath, False).ColorInfoCollection.Count})
            Finally
                FasTradeListview.ObjectListView.ListColorController = Nothing
                FasTradeListview.ObjectListView.UseColor = False
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A first rule of the order book made in its Color Settings (right-click) with only a back
    ''' colour chosen, Buy/Sell = SELL on yellow, draws its row's text in the fore colour swatch's
    ''' colour, not a transparent one.
    ''' </summary>
    <Fact>
    Public Sub ARuleSavedWithOnlyABackColourDrawsItsTextInTheForeSwatchsColour()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        Const ORDERS As String = "0||1|10~OEID|Exch|Market|Symbol|Buy/Sell|Qty|Pending Qty|Price|Value|Status~N|S|S|S|S|N|N|N|N|S~40|80|80|80|60|40|80|60|60|80~1|2|3|4|5|6|7|8|9|10" &
            "~2|ZALVITRO|Equity|BETA|Sell|2|2|800|1600|Pending~"
        Dim lobjTimer As New Timer With {.Interval = 50}
        Dim lobjSwatch As Color = Color.Empty
        ' The user fills the rule, picks yellow in the back colour's dialog and saves.
        AddHandler lobjTimer.Tick, Sub()
                                       Dim lobjDialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                       If lobjDialog Is Nothing Then Return
                                       If TypeOf lobjDialog IsNot InheritedList.frmListviewColorSettings Then
                                           Dim lobjColour As ColorDialog = CType(GetType(MyColorConfiguration.ColorSettingInfoTemp).GetProperty("cdlgBackColorDialog", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Application.OpenForms.OfType(Of InheritedList.frmListviewColorSettings).First().Controls.Find("csitMain", True)(0)), ColorDialog)
                                           lobjColour.Color = Color.Yellow
                                           StartTests.Buttons(lobjDialog).First(Function(b) b.Text = "OK").PerformClick()
                                       ElseIf lobjSwatch.IsEmpty Then
                                           CType(lobjDialog.Controls.Find("cboColumnIdentifier", True)(0), ComboBox).SelectedItem = "Buy/Sell"
                                           lobjDialog.Controls.Find("txtDescription", True)(0).Text = "Sells"
                                           CType(lobjDialog.Controls.Find("cboCompareCondition", True)(0), ComboBox).SelectedItem = "="
                                           lobjDialog.Controls.Find("txtComparisonValue", True)(0).Text = "SELL"
                                           lobjSwatch = lobjDialog.Controls.Find("lblForeColor", True)(0).BackColor
                                           lobjDialog.BeginInvoke(Sub()
                                                                      GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjDialog.Controls.Find("lblBackColor", True)(0), {EventArgs.Empty})
                                                                      StartTests.Buttons(lobjDialog).First(Function(b) b.Name = "btnSave").PerformClick()
                                                                      lobjDialog.Close()
                                                                  End Sub)
                                       End If
                                   End Sub
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", Constants.General.DATABASE_USER_SCREEN_FIELDS & ".db"), lobjServer As Net.HttpListener = TestServer.Serve(New List(Of String), ORDERS), lobjBook As New frmListOrders
            modMDI.gobjKeyMapController = New KeyMaps.KeyMapController(7, "Trading")
            GUI.cmpForm.FormColumnHash = modMDI.gobjKeyMapController.FormColumnHash
            Try
                ' The terminal's last user, 8, read its colour rules before this user's login: this user's book has none yet.
                Dim lobjLastUser As New MyColorConfiguration.ColorController(8, Application.StartupPath, False)
                FasTradeListview.ObjectListView.ListColorController = New MyColorConfiguration.ColorController(7, Application.StartupPath, False)
                FasTradeListview.ObjectListView.UseColor = True
                lobjBook.Show()
                lobjBook.RefreshForm(ORDERS, "")
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                lobjTimer.Start()
                lobjList.mntListviewColorSettings_Click(Nothing, EventArgs.Empty)
                lobjTimer.Stop()
                Assert.Equal(255, lobjSwatch.A)
                Assert.Equal({Color.Yellow.ToArgb, lobjSwatch.ToArgb}, {lobjList.MakeListViewItem(0).BackColor.ToArgb, lobjList.MakeListViewItem(0).ForeColor.ToArgb})
            Finally
                lobjTimer.Stop()
                FasTradeListview.ObjectListView.ListColorController = Nothing
                FasTradeListview.ObjectListView.UseColor = False
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A rule stored before a new login (its column kept as BUY/SELL) loads when its column is chosen,
    ''' and a Save changes it instead of adding a second rule, at its own priority.
    ''' </summary>
    <Fact>
    Public Sub AStoredRuleLoadsForEditingAfterANewLogin()
        Dim lstrShown As String = Nothing
        Dim lobjStored As MyColorConfiguration.ColorInfoCollection = UseColourSettings({Rule("Buys", "BUY", Color.Navy)},
            Sub(pobjDialog)
                CType(pobjDialog.Controls.Find("cboColumnIdentifier", True)(0), ComboBox).SelectedItem = "Buy/Sell"
                lstrShown = pobjDialog.Controls.Find("txtDescription", True)(0).Text
                Click(pobjDialog, "lblBackColor", Color.Yellow)
                StartTests.Buttons(pobjDialog).First(Function(b) b.Name = "btnSave").PerformClick()
            End Sub, Nothing)
        Assert.Equal("BUYS", lstrShown)
        Assert.Equal({Color.Yellow.ToArgb}, lobjStored.Cast(Of MyColorConfiguration.ColorInfo).Select(Function(r) r.BackColor.ToArgb))
        ' The lone rule keeps its priority 1, the only one its priority list then offers.
        Assert.Equal({1}, lobjStored.Cast(Of MyColorConfiguration.ColorInfo).Select(Function(r) r.Priority))
    End Sub

    ''' <summary>
    ''' A loaded rule shows its Delete link, which, on Yes, removes the rule from the store and from
    ''' what the book draws.
    ''' </summary>
    <Fact>
    Public Sub TheDeleteLinkOfALoadedRuleShowsAndRemovesIt()
        Dim lblnShown As Boolean
        Dim lobjDrawn As Color
        Dim lobjStored As MyColorConfiguration.ColorInfoCollection = UseColourSettings({Rule("Buys", "BUY", Color.Navy)},
            Sub(pobjDialog)
                CType(pobjDialog.Controls.Find("cboColumnIdentifier", True)(0), ComboBox).SelectedItem = "Buy/Sell"
                Dim lobjDelete As LinkLabel = CType(pobjDialog.Controls.Find("llblDelete", True)(0), LinkLabel)
                lblnShown = lobjDelete.Visible
                GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjDelete, {New LinkLabelLinkClickedEventArgs(lobjDelete.Links(0))})
            End Sub, Sub(pobjList) lobjDrawn = pobjList.MakeListViewItem(0).BackColor)
        Assert.True(lblnShown)
        Assert.Equal(0, lobjStored.Count)
        Assert.NotEqual(Color.Navy.ToArgb, lobjDrawn.ToArgb)
    End Sub

    ''' <summary>
    ''' With a rule stored, a new rule whose colours are picked while its value box keeps the focus
    ''' is saved with those colours when Save takes the focus.
    ''' </summary>
    <Fact>
    Public Sub ANewRuleKeepsTheColoursPickedRightAfterItsValue()
        Dim lobjStored As MyColorConfiguration.ColorInfoCollection = UseColourSettings({Rule("Sells", "SELL", Color.Yellow)},
            Sub(pobjDialog)
                CType(pobjDialog.Controls.Find("cboColumnIdentifier", True)(0), ComboBox).SelectedItem = "Buy/Sell"
                pobjDialog.Controls.Find("txtDescription", True)(0).Text = "Buys"
                Dim lobjValue As Control = pobjDialog.Controls.Find("txtComparisonValue", True)(0)
                lobjValue.Focus()
                lobjValue.Text = "BUY"
                Click(pobjDialog, "lblForeColor", Color.Blue)
                Click(pobjDialog, "lblBackColor", Color.Green)
                Dim lobjSave As Button = StartTests.Buttons(pobjDialog).First(Function(b) b.Name = "btnSave")
                lobjSave.Focus()
                lobjSave.PerformClick()
            End Sub, Nothing)
        Dim lobjBuys As MyColorConfiguration.ColorInfo = lobjStored.Cast(Of MyColorConfiguration.ColorInfo).Single(Function(r) r.CompareValue = "BUY")
        Assert.Equal({Color.Blue.ToArgb, Color.Green.ToArgb}, {lobjBuys.ForeColor.ToArgb, lobjBuys.BackColor.ToArgb})
    End Sub

    ''' <summary>The colour that the next colour dialog is given before its OK.</summary>
    Private Shared mobjPick As Color

    Private Shared Function Rule(ByVal pstrDescription As String, ByVal pstrValue As String, ByVal pobjBack As Color) As MyColorConfiguration.ColorInfo
        Return New MyColorConfiguration.ColorInfo With {.Description = pstrDescription, .ColumnIdentifier = "Buy/Sell", .ComparisonCondition = "=", .CompareValue = pstrValue,
            .BackColor = pobjBack, .ForeColor = Color.White, .Font = New Font("Tahoma", 8), .Priority = 1, .ShowInfo = True, .IsListView = True}
    End Function

    ''' <summary>Clicks a colour swatch, whose dialog is answered with pobjColour.</summary>
    Private Shared Sub Click(ByVal pobjDialog As Form, ByVal pstrSwatch As String, ByVal pobjColour As Color)
        mobjPick = pobjColour
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(pobjDialog.Controls.Find(pstrSwatch, True)(0), {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Stores the rules for user 7's order book, then, after a new login, opens the book's Color
    ''' Settings (right-click), where pobjUse acts as the user; a colour dialog is answered OK with
    ''' mobjPick, a question Yes. pobjCheck reads the book after; returns the rules the next login reads.
    ''' </summary>
    Private Shared Function UseColourSettings(ByVal pobjRules() As MyColorConfiguration.ColorInfo, ByVal pobjUse As Action(Of Form), ByVal pobjCheck As Action(Of InheritedList.InheritedVirtualListfast)) As MyColorConfiguration.ColorInfoCollection
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        Const ORDERS As String = "0||2|10~OEID|Exch|Market|Symbol|Buy/Sell|Qty|Pending Qty|Price|Value|Status~N|S|S|S|S|N|N|N|N|S~40|80|80|80|60|40|80|60|60|80~1|2|3|4|5|6|7|8|9|10" &
            "~1|ZALVITRO|Equity|ALPHA|Buy|10|10|2400|24000|Pending~2|ZALVITRO|Equity|BETA|Sell|2|0|800|1600|Traded"
        Dim lblnUsed As Boolean
        Dim lobjTimer As New Timer With {.Interval = 50}
        AddHandler lobjTimer.Tick, Sub()
                                       Dim lobjDialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                       If lobjDialog Is Nothing Then Return
                                       If TypeOf lobjDialog IsNot InheritedList.frmListviewColorSettings Then
                                           Dim lobjSettings As Control = Application.OpenForms.OfType(Of InheritedList.frmListviewColorSettings).First().Controls.Find("csitMain", True)(0)
                                           For Each lstrColourDialog As String In {"cdlgForeColorDialog", "cdlgBackColorDialog"}
                                               CType(GetType(MyColorConfiguration.ColorSettingInfoTemp).GetProperty(lstrColourDialog, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(lobjSettings), ColorDialog).Color = mobjPick
                                           Next
                                           StartTests.Buttons(lobjDialog).First(Function(b) b.Visible AndAlso (b.Text = "OK" OrElse b.Text = "Yes")).PerformClick()
                                       ElseIf Not lblnUsed Then
                                           lblnUsed = True
                                           lobjDialog.BeginInvoke(Sub()
                                                                      pobjUse(lobjDialog)
                                                                      lobjDialog.Close()
                                                                  End Sub)
                                       End If
                                   End Sub
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", Constants.General.DATABASE_USER_SCREEN_FIELDS & ".db"), lobjServer As Net.HttpListener = TestServer.Serve(New List(Of String), ORDERS), lobjBook As New frmListOrders
            modMDI.gobjKeyMapController = New KeyMaps.KeyMapController(7, "Trading")
            GUI.cmpForm.FormColumnHash = modMDI.gobjKeyMapController.FormColumnHash
            Try
                ' The terminal's last user, 8, read its colour rules before this user's logins.
                Dim lobjLastUser As New MyColorConfiguration.ColorController(8, Application.StartupPath, False)
                Dim lobjColours As New MyColorConfiguration.ColorController(7, Application.StartupPath, False)
                For Each lobjRule As MyColorConfiguration.ColorInfo In pobjRules
                    lobjRule.FormId = lobjColours.GetFormID_FromFormName("frmListOrders")
                    Assert.True(lobjColours.AddInfo(lobjRule, Nothing))
                Next
                FasTradeListview.ObjectListView.ListColorController = New MyColorConfiguration.ColorController(7, Application.StartupPath, False)
                FasTradeListview.ObjectListView.UseColor = True
                lobjBook.Show()
                lobjBook.RefreshForm(ORDERS, "")
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                lobjTimer.Start()
                lobjList.mntListviewColorSettings_Click(Nothing, EventArgs.Empty)
                lobjTimer.Stop()
                If pobjCheck IsNot Nothing Then pobjCheck(lobjList)
                Return New MyColorConfiguration.ColorController(7, Application.StartupPath, False).ColorInfoCollection
            Finally
                lobjTimer.Stop()
                FasTradeListview.ObjectListView.ListColorController = Nothing
                FasTradeListview.ObjectListView.UseColor = False
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
            End Try
        End Using
    End Function

End Class
