Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Parts that many screens share: the lists that screens fill row by row, the contract and user searches, the screens the menu opens.
''' </summary>
Public Class SharedPartsTests

    <Fact>
    Public Sub AScripAddedToABasketListShowsFirstBesideTheLoadedOnes()
        Using lobjFolder As New RunnerFolder("Screens.db", "UserScreenFields.db"), lstBasket As New InheritedList.InheritedVirtualListfast
            lstBasket.SetMessage("0||1|3|~ScripCode|Symbol|Weightage~SLA|SLA|SRN~100|100|100~1|2|3~500325|ALPHA|60")
            lstBasket.insertItem(New RecordSplitter.RecordHelper("0||1|3|~ScripCode|Symbol|Weightage~SLA|SLA|SRN~100|100|100~1|2|3~532540|GAMMA|40"), 5, Nothing)
            Assert.Equal(2, lstBasket.Items.Count)
            Assert.Equal({"GAMMA", "ALPHA"}, {lstBasket.GetItemAt(0, 1), lstBasket.GetItemAt(1, 1)})
        End Using
    End Sub

    <Fact>
    Public Sub AfterLoginTheContractSearchOpensOnTheSessionsExchanges()
        ' The masters that a login finds beside the program: the search's Load reads its expiries there. Without
        ' them the Load threw, and Mono then closed every open form and left a quit message that ended the next dialog.
        Using lobjFolder As New RunnerFolder()
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "Masters.db") & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql"))
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            LoginTests.LogIn()
            Try
                Using lobjSearch As New Search.frmSearchContracts
                    lobjSearch.Show()
                    Assert.Contains("ZALVITRO", CType(GetType(Search.frmSearchContracts).GetProperty("cboExchange", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(lobjSearch), ComboBox).Items.Cast(Of Object).Select(Function(i) i.ToString()))
                End Using
            Finally
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AUserSearchHiddenByItsReceiverLeavesTheScreensEnabled()
        LoginTests.LogIn()
        Using frmScreen As New Form, frmSearch As New Search.frmUserSearch
            frmScreen.Show()
            ' As Add Limits' ReceiveSelectedUser ends the search.
            AddHandler frmSearch.Shown, Sub() frmSearch.Hide()
            frmSearch.ShowDialog()
            Assert.True(frmScreen.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Every screen that the main window's menu opens by name (OpenScreen) is a form of the
    ''' terminal.
    ''' </summary>
    <Fact>
    Public Sub EveryScreenTheMenuOpensByNameIsAForm()
        For Each lstrFile As String In IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../001_OrderEntry/src"), "frmMDI*.vb")
            For Each lobjName As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(lstrFile), "OpenScreen\(""([\w.]+)""\)")
                Assert.True(GetType(frmMDI).Assembly.GetType(lobjName.Groups(1).Value) IsNot Nothing, lobjName.Groups(1).Value)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The NSE currency contracts screen lists each contract its search finds under its symbol and
    ''' instrument; opened on a contract's token, it asks for the details of the contract found, by its id.
    ''' </summary>
    <Fact>
    Public Sub TheNSECurrencyContractsScreenListsTheContractsItsSearchFinds()
        Using lobjFolder As New RunnerFolder()
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "Masters.db") & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) &
                        "INSERT INTO NSECurrencyContracts VALUES (420001, 1, 420001, 'FUTCUR', 'USDINR', 1830038400, '29 Dec 2027', -100, 'XX', 1000, 25000, 0, 0);"
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            LoginTests.LogIn()
            DataForStocks.GetDataForStocks.GetInstance.InitializeGetDataForStock(Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance, Nothing)
            Dim lobjRequests As New List(Of String)
            Try
                Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||~7|420001|FUTCUR|USDINR|1830038400|-100|XX"), lobjForm As New Search.frmContractNseCurrency
                    Dim lobjControl As Func(Of String, Control) = Function(n) CType(GetType(Search.frmContractNseCurrency).GetProperty(n, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(lobjForm), Control)
                    lobjForm.Show()
                    lobjControl("txtSymbol").Text = "USDINR"
                    CType(lobjControl("btnFind"), Button).PerformClick()
                    Dim lobjItem As ListViewItem = CType(lobjControl("lstContract"), ListView).Items.Cast(Of ListViewItem).Single()
                    Assert.Equal({"7", "USDINR", "FUTCUR"}, {lobjItem.Text, lobjItem.SubItems(1).Text, lobjItem.SubItems(2).Text})
                    lobjForm.ShowContracts("USDINR", "FUTCUR", "", "", 420001)
                    Assert.Equal({"7", "7"}, lobjRequests.Where(Function(r) r.StartsWith("/ListNSECurrencyContract?")).Select(Function(r) r.Split("="c, "&"c)(1)).ToArray())
                End Using
            Finally
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The contract screens that the menu's items open show a contract's expiry as the date the server
    ''' answers, in the list their search fills and in the details of the contract picked there, and
    ''' the contract's strike and option type in the list's columns of those names; a search that
    ''' finds nothing shows the server's message and leaves no earlier contract listed.
    ''' </summary>
    <Fact>
    Public Sub TheContractsScreensShowTheExpiryAsADate()
        Using lobjFolder As New RunnerFolder()
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "Masters.db") & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql"))
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("trader1")))
            Using lobjMDI As New frmMDI
                Try
                    LoginTests.ShowWithoutLogin(lobjMDI)
                    For Each larrItem() As String In {({"Contracts", "ALPHA", "txtNCNExpiryDate", "30 Dec 2027", "-1", "XX"}), ({"ZALVITROContracts", "ALPHA", "txtBCNExpiryDate", "30 Dec 2027", "-1", "XX"}),
                            ({"NseCurrencyContracts", "USDINR", "txtNCCExpiryDate", "29 Dec 2027", "-100", "XX"}), ({"ZALVITROCurrencyContracts", "USDINR", "txtBCCExpiryDate", "29 Dec 2027", "-100", "XX"}),
                            ({"NCDEXContracts", "SOYBEAN", "txtNCDExpiryDate", "20 Dec 2027", "-1", "XX"}), ({"NMCEContracts", "PEPPER", "txtNMExpiryDate", "20 Dec 2027", "-1", "XX"}),
                            ({"MCXContracts", "CRUDEOIL", "txtMCExpiryDate", "18 Dec 2027", "-1", "XX"}), ({"GBOTContracts", "GOLD", "txtGBExpiryDate", "28 Dec 2027", "-1", "XX"})}
                        GetType(frmMDI).GetMethod("mnu_" & larrItem(0) & "_Clicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                        Using lobjForm As Form = lobjMDI.MdiChildren.Single()
                            lobjForm.Controls.Find("txtSymbol", True).Single().Text = larrItem(1)
                            CType(lobjForm.Controls.Find("btnFind", True).Single(), Button).PerformClick()
                            Dim lobjItem As ListViewItem = CType(lobjForm.Controls.Find("lstContract", True).Single(), ListView).Items(0)
                            lobjItem.Selected = True
                            CType(lobjForm.Controls.Find("btnGetSelectedContract", True).Single(), Button).PerformClick()
                            Assert.Equal({larrItem(0), larrItem(3), larrItem(3), larrItem(4), larrItem(5)}, {larrItem(0), lobjItem.SubItems(3).Text, lobjForm.Controls.Find(larrItem(2), True).Single().Text, lobjItem.SubItems(4).Text, lobjItem.SubItems(5).Text})
                            lobjForm.Controls.Find("txtSymbol", True).Single().Text = "XYZ"
                            Assert.Contains("|No records found||", AdminTests.MessageOf(Sub() CType(lobjForm.Controls.Find("btnFind", True).Single(), Button).PerformClick()))
                            Assert.Empty(CType(lobjForm.Controls.Find("lstContract", True).Single(), ListView).Items)
                        End Using
                    Next
                Finally
                    modMDI.DisConnectSQLLiteMasters()
                End Try
            End Using
        End Using
    End Sub

End Class
