Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Administration screens that read the server's answers in their own layouts: groups, the
''' preferred exchanges, the profile search, the downloads and the user configurations.
''' </summary>
Public Class AdminScreensTests

    Private Shared Function Invoke(ByVal pobjForm As Object, ByVal pstrMethod As String, ByVal ParamArray parrArguments() As Object) As Object
        Return pobjForm.GetType().GetMethod(pstrMethod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(pobjForm, parrArguments)
    End Function

    ''' <summary>
    ''' The preferred exchange of each market comes as market|exchange records after the header;
    ''' a changed one is saved as "market|exchange~..." in MKTEXCH.
    ''' </summary>
    <Fact>
    Public Sub ThePreferredExchangesShowAndAChangedOneIsSaved()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|~1|1|~2|2|~4|2|", "0|Preferred exchanges saved|0"), lobjForm As New frmUserPrefExch
            lobjForm.Show()
            Dim lobjEquity As ComboBox = CType(lobjForm.Controls.Find("cboEquityExch", True)(0), ComboBox)
            Assert.Equal({"ZALVITRO", "NSE", "NSE"}, {"cboEquityExch", "cboDervExch", "cboCurrencyExch"}.Select(Function(n) lobjForm.Controls.Find(n, True)(0).Text))
            lobjEquity.SelectedIndex = 1
            Assert.StartsWith("Preferred Exchange Settings", AdminTests.MessageOf(Sub() Invoke(lobjForm, "btnSave_Click", Nothing, EventArgs.Empty)))
            Assert.Contains("MKTEXCH=1|2~2|2~4|2", Uri.UnescapeDataString(lobjRequests(1)))
        End Using
    End Sub

    ''' <summary>
    ''' Groups come as a count, the names and then id|name rows from record 3: both are listed;
    ''' a failure clears the list.
    ''' </summary>
    <Fact>
    Public Sub TheGroupSearchListsTheGroupsOfTheAnswer()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|~2|~GRID|GRNAME~1|Traders~2|Tellers", "1|No groups found|0"), lobjForm As New frmGroupUsers
            lobjForm.Show()
            Dim lobjGroups As ListBox = CType(lobjForm.Controls.Find("lstGroups", True)(0), ListBox)
            Invoke(lobjForm, "btnGroupFind_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"1 Traders", "2 Tellers"}, lobjGroups.Items.Cast(Of Object).Select(Function(g) CallByName(g, "Id", CallType.Get) & " " & CallByName(g, "GName", CallType.Get)))
            AdminTests.MessageOf(Sub() Invoke(lobjForm, "btnGroupFind_Click", Nothing, EventArgs.Empty))
            Assert.Equal(0, lobjGroups.Items.Count)
        End Using
    End Sub

    ''' <summary>
    ''' The unassigned users of the chosen group come as named fields from record 3: all that are
    ''' selected go to the users to be added in one click of Add, and back in one click of Remove;
    ''' so do the selected members to the members to be removed with Remove and back with Back.
    ''' </summary>
    <Fact>
    Public Sub AllSelectedUsersAreAddedAndRemovedInOneClick()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|~1|~GRID|GRNAME~1|Traders",
                "0|~3|~USID|USFirstName|USLastName|USLOGINID|USBackOfficeId~1|Ann|Trader|client1|CLIENT1~4|Sam|Self|client4|CLIENT4~3|Dan|Dealer|client3|CLIENT3"),
              lobjForm As New frmGroupUsers
            lobjForm.Show()
            Dim lobjUsers As ListBox = CType(lobjForm.Controls.Find("lstUsers", True)(0), ListBox)
            Dim lobjToAdd As ListBox = CType(lobjForm.Controls.Find("lstrAddUser", True)(0), ListBox)
            Dim lobjIds As Func(Of ListBox, IEnumerable(Of String)) = Function(l) l.Items.Cast(Of Object).Select(Function(u) CStr(CallByName(u, "BackOfficeId", CallType.Get)))
            CType(lobjForm.Controls.Find("btnGroupFind", True)(0), Button).PerformClick()
            CType(lobjForm.Controls.Find("lstGroups", True)(0), ListBox).SelectedIndex = 0
            CType(lobjForm.Controls.Find("btnUserFind", True)(0), Button).PerformClick()
            lobjUsers.SetSelected(1, True)
            lobjUsers.SetSelected(2, True)
            CType(lobjForm.Controls.Find("btnAdd", True)(0), Button).PerformClick()
            Assert.Equal({"CLIENT4", "CLIENT3"}, lobjIds(lobjToAdd))
            Assert.Equal({"CLIENT1"}, lobjIds(lobjUsers))
            lobjToAdd.SetSelected(0, True)
            lobjToAdd.SetSelected(1, True)
            CType(lobjForm.Controls.Find("btnRemoveUser", True)(0), Button).PerformClick()
            Assert.Empty(lobjToAdd.Items)
            Assert.Equal({"CLIENT1", "CLIENT4", "CLIENT3"}, lobjIds(lobjUsers))
            Dim lobjMembers As ListBox = CType(lobjForm.Controls.Find("lstSubUsers", True)(0), ListBox)
            Dim lobjToRemove As ListBox = CType(lobjForm.Controls.Find("lstRemoveSubUsers", True)(0), ListBox)
            CType(lobjForm.Controls.Find("btnSubUsersFind", True)(0), Button).PerformClick()
            lobjMembers.SetSelected(0, True)
            lobjMembers.SetSelected(1, True)
            CType(lobjForm.Controls.Find("btnRemove", True)(0), Button).PerformClick()
            Assert.Equal({"CLIENT1", "CLIENT4"}, lobjIds(lobjToRemove))
            Assert.Equal({"CLIENT3"}, lobjIds(lobjMembers))
            lobjToRemove.SetSelected(0, True)
            lobjToRemove.SetSelected(1, True)
            CType(lobjForm.Controls.Find("btnBack", True)(0), Button).PerformClick()
            Assert.Empty(lobjToRemove.Items)
            Assert.Equal({"CLIENT3", "CLIENT1", "CLIENT4"}, lobjIds(lobjMembers))
        End Using
    End Sub

    ''' <summary>
    ''' The profile search answers a count and then id|name|description rows: the profiles are
    ''' listed; a count of 0 lists none.
    ''' </summary>
    <Fact>
    Public Sub TheProfileSearchListsTheProfilesOfTheAnswer()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        ' The form stays undisposed: disposing its tabs selects them, which asks the server again.
        Dim lobjForm As New frmProfile
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||2~1|Retail Basic|basic~2|Retail Plus|plus", "0||0")
            lobjForm.Show()
            Dim lobjProfiles As ListView = CType(lobjForm.Controls.Find("lstProfiles", True)(0), ListView)
            Invoke(lobjForm, "btnFindProfiles_Click", Nothing, EventArgs.Empty)
            Assert.StartsWith("/ProfileSearch?", lobjRequests(0))
            Assert.Equal({"Retail Basic", "Retail Plus"}, lobjProfiles.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
            AdminTests.MessageOf(Sub() Invoke(lobjForm, "btnFindProfiles_Click", Nothing, EventArgs.Empty))
            Assert.Equal(0, lobjProfiles.Items.Count)
            lobjForm.Hide()
        End Using
    End Sub

    ''' <summary>
    ''' A loaded profile whose delete is declined stays in edit: Save sends its edited description.
    ''' </summary>
    <Fact>
    Public Sub ADeclinedDeleteLeavesTheLoadedProfileToBeSaved()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Dim lobjForm As New frmProfile
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||1~1|Retail Basic|basic", "0|~1|~PFID|PFName|PFDescription|PFROWSTATE~1|Retail Basic|basic|1", "0|Profile saved|2")
            lobjForm.Show()
            Invoke(lobjForm, "btnFindProfiles_Click", Nothing, EventArgs.Empty)
            CType(lobjForm.Controls.Find("lstProfiles", True)(0), ListView).Items(0).Selected = True
            Invoke(lobjForm, "btnGetProfileDetails_Click", Nothing, EventArgs.Empty)
            lobjForm.Controls.Find("txtPFDescription", True)(0).Text = "plus"
            AdminTests.MessageOf(Sub() Invoke(lobjForm, "btnDeleteProfile_Click", Nothing, EventArgs.Empty))
            AdminTests.MessageOf(Sub() Invoke(lobjForm, "btnSaveProfile_Click", Nothing, EventArgs.Empty))
            Dim lstrSave As String = Uri.UnescapeDataString(lobjRequests.Last())
            Assert.StartsWith("/EditProfile?", lstrSave)
            Assert.Contains("PFDescription=plus", lstrSave)
            lobjForm.Hide()
        End Using
    End Sub

    ''' <summary>
    ''' A bank account opened from the list keeps its status: Active saves as 1.
    ''' </summary>
    <Fact>
    Public Sub AUserBankAccountSavesTheStatusChosen()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||2~1|First Bank~2|Second Bank", "0|Bank details saved|0"), lobjForm As New frmAddEditUserBankDetails
            lobjForm.Show()
            lobjForm.PopulateControls("87654321", "CITY", "CLIENT1", "Active", "Second Bank", "1", "2")
            AdminTests.MessageOf(Sub() Invoke(lobjForm, "btnSave_Click", Nothing, EventArgs.Empty))
            Dim lstrSave As String = Uri.UnescapeDataString(lobjRequests(1))
            Assert.StartsWith("/EditUserBank?", lstrSave)
            Assert.Contains("UBStatus=1&", lstrSave)
            Assert.Contains("UBBnkId=2&", lstrSave)
        End Using
    End Sub

    ''' <summary>
    ''' An account entered while the server lists no bank is not sent: the screen asks for a bank.
    ''' </summary>
    <Fact>
    Public Sub ABankAccountWithNoBankListedAsksForABank()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||0", "0|Bank details saved|0"), lobjForm As New frmBankAccount
            lobjForm.Show()
            lobjForm.Controls.Find("txtBackOfficeId", True)(0).Text = "CLIENT1"
            lobjForm.Controls.Find("txtBankAccountNumber", True)(0).Text = "87654321"
            Assert.Contains("Select a bank", AdminTests.MessageOf(Sub() CType(lobjForm.Controls.Find("btnAction", True)(0), Button).PerformClick()))
            Assert.Equal(1, lobjRequests.Count)
        End Using
    End Sub

    ''' <summary>
    ''' A new bank account saved with no status picked asks for one, and nothing is sent.
    ''' </summary>
    <Fact>
    Public Sub ANewBankAccountWithNoStatusAsksForOne()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||2~1|First Bank~2|Second Bank", "0|Bank details saved|0"), lobjForm As New frmAddEditUserBankDetails
            lobjForm.Show()
            CType(lobjForm.Controls.Find("ctlBackOfficeId", True)(0), LoginBackOfficeIdControl.BackOffice).SetTxtBackOfficeId = "CLIENT1"
            lobjForm.Controls.Find("txtAccountName", True)(0).Text = "87654321"
            lobjForm.Controls.Find("txtBranchName", True)(0).Text = "CITY"
            CType(lobjForm.Controls.Find("cboBankName", True)(0), ComboBox).SelectedItem = "Second Bank"
            Assert.Contains("Please select an Account Status", AdminTests.MessageOf(Sub() Invoke(lobjForm, "btnSave_Click", Nothing, EventArgs.Empty)))
            Assert.Equal(1, lobjRequests.Count)
        End Using
    End Sub

    ''' <summary>
    ''' Status, as admin1 on the server stand-in: a click into the checked NSE Derivative row's
    ''' status cell draws the list of statuses over the list view, Close picked there is sent by
    ''' Update, and the screen opened again lists it.
    ''' </summary>
    <Fact>
    Public Sub AMarketsStatusPickedFromItsListIsStored()
        AdminTests.OnStandInsMastersAsAdmin(Sub(lobjMDI)
                AdminTests.MessageOf(Sub() Invoke(lobjMDI, "mnu_Status_Clicked"))
                Dim lobjForm As Form = lobjMDI.MdiChildren.Single()
                Dim NSEDerivative As Func(Of ListView, ListViewItem) = Function(l) l.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text & " " & i.SubItems(2).Text = "NSE Derivative")
                Dim lobjList As ListView = CType(lobjForm.Controls.Find("ctlInheritedList", True)(0), ListView)
                Dim lobjRow As ListViewItem = NSEDerivative(lobjList)
                lobjRow.Checked = True
                Dim lobjArea As Drawing.Rectangle = Drawing.Rectangle.Intersect(lobjList.RectangleToScreen(lobjList.ClientRectangle), Screen.PrimaryScreen.Bounds)
                Dim Shot As Func(Of Drawing.Bitmap) = Function()
                                                          Dim ldteDrawn As Date = Now.AddSeconds(1)
                                                          While Now < ldteDrawn
                                                              Application.DoEvents()
                                                          End While
                                                          Dim lobjShot As New Drawing.Bitmap(lobjArea.Width, lobjArea.Height)
                                                          Using lobjGraphics As Drawing.Graphics = Drawing.Graphics.FromImage(lobjShot)
                                                              lobjGraphics.CopyFromScreen(lobjArea.Location, Drawing.Point.Empty, lobjArea.Size)
                                                          End Using
                                                          Return lobjShot
                                                      End Function
                Dim lobjBefore As Drawing.Bitmap = Shot()
                Dim lintCellX As Integer = lobjList.Columns(0).Width + lobjList.Columns(1).Width + lobjList.Columns(2).Width + lobjList.Columns(3).Width \ 2
                Invoke(lobjList, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, lintCellX, lobjRow.Bounds.Y + lobjRow.Bounds.Height \ 2, 0))
                ' Where the list's Close item stands, the screen no longer shows the list view alone.
                Dim lobjStatuses As ListBox = CType(lobjForm.Controls.Find("lbxStatus", True)(0), ListBox)
                Dim lobjClose As Drawing.Rectangle = Drawing.Rectangle.Intersect(lobjStatuses.RectangleToScreen(lobjStatuses.GetItemRectangle(lobjStatuses.Items.IndexOf("Close"))), lobjArea)
                Dim lobjAfter As Drawing.Bitmap = Shot()
                Assert.Contains(Enumerable.Range(0, lobjClose.Width * lobjClose.Height), Function(i) lobjBefore.GetPixel(lobjClose.X - lobjArea.X + i Mod lobjClose.Width, lobjClose.Y - lobjArea.Y + i \ lobjClose.Width) <> lobjAfter.GetPixel(lobjClose.X - lobjArea.X + i Mod lobjClose.Width, lobjClose.Y - lobjArea.Y + i \ lobjClose.Width))
                Dim lobjPoint As Drawing.Point = lobjStatuses.PointToClient(New Drawing.Point(lobjClose.X + 2, lobjClose.Y + lobjClose.Height \ 2))
                For Each lstrClick As String In {"OnMouseDown", "OnMouseUp"}
                    Invoke(lobjStatuses, lstrClick, New MouseEventArgs(MouseButtons.Left, 1, lobjPoint.X, lobjPoint.Y, 0))
                Next
                Assert.Contains("Status of NSE Derivative is Close", AdminTests.MessageOf(Sub() CType(lobjForm.Controls.Find("btnEdit", True)(0), Button).PerformClick()))
                lobjForm.Dispose()
                AdminTests.MessageOf(Sub() Invoke(lobjMDI, "mnu_Status_Clicked"))
                Assert.Equal("Close", NSEDerivative(CType(lobjMDI.MdiChildren.Single().Controls.Find("ctlInheritedList", True)(0), ListView)).SubItems(3).Text)
            End Sub)
    End Sub

    ''' <summary>
    ''' Add and Edit of the user configurations open the details form of 015, which saves through
    ''' EditUserConfiguration and is only hidden afterwards; the next Edit shows it again.
    ''' </summary>
    <Fact>
    Public Sub UserConfigurationsAreAddedAndEditedInTheDetailsForm()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        modMDI.gobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "1|No user configuration|0", "0|User configuration saved|0",
                "0||1|3~UCId|UCServerURL|UCROWSTATE~SRN|SLA|SRN~40|80|40~1|2|3~1|10.1.1.1:80|1", "0|~1|~UCId|UCServerURL|UCROWSTATE~1|10.1.1.1:80|1"),
              lobjMain As New Form With {.IsMdiContainer = True}, lobjForm As New frmListUserConfiguration With {.MdiParent = lobjMain}
            DataForStocks.GetDataForStocks.GetInstance.InitializeGetDataForStock(Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance, Nothing)
            lobjMain.Show()
            lobjForm.Show()
            Dim lobjList As Control = lobjForm.Controls.Find("ctlListUserConfiguration", True)(0)
            Invoke(lobjList, "btnAdd_Click", Nothing, EventArgs.Empty)
            Dim lobjDetails As Form = lobjMain.MdiChildren.Single(Function(f) TypeOf f Is frmUserConfigurationDetails)
            Assert.True(lobjDetails.Visible)
            lobjDetails.Controls.Find("txtUCServerURL", True)(0).Text = "10.1.1.1:80"
            AdminTests.MessageOf(Sub() Invoke(lobjDetails.Controls.Find("ctlUserConfigurationDetails", True)(0), "btnSave_Click", Nothing, EventArgs.Empty))
            Assert.Contains("UCServerURL=10.1.1.1:80", Uri.UnescapeDataString(lobjRequests(1)))
            Assert.False(lobjDetails.Visible)
            CType(lobjList.Controls.Find("ctlInheritedList", True)(0), ListView).Items(0).Selected = True
            Assert.Null(AdminTests.MessageOf(Sub() Invoke(lobjList, "btnEdit_Click", Nothing, EventArgs.Empty)))
            Assert.True(lobjDetails.Visible)
            Assert.Equal("10.1.1.1:80", lobjDetails.Controls.Find("txtUCServerURL", True)(0).Text)
        End Using
    End Sub

    ''' <summary>
    ''' The turnover summary hides its search panel once docked; the panel's tab shows it again, and
    ''' its Refresh lists the server's summary.
    ''' </summary>
    <Fact>
    Public Sub TheTurnoverSummarysTabShowsItsSearchWhoseRefreshListsTheSummary()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||1|2~Exch|Turnover~S|N~80|80~1|2~ZALVITRO|24000"), lobjForm As New frmAdminTurnoverSummary
            lobjForm.Show()
            Dim lobjRefresh As Button = CType(lobjForm.Controls.Find("btnFind", True)(0), Button)
            Assert.False(lobjRefresh.Visible)
            CType(lobjForm.Controls.Cast(Of Control).Single(Function(c) c.GetType.Name = "AutoHidePanel").Controls(0), Button).PerformClick()
            Assert.True(lobjRefresh.Visible)
            AdminTests.MessageOf(Sub() lobjRefresh.PerformClick())
            Assert.StartsWith("/TurnoverSummary?", lobjRequests.Single)
            Assert.Equal(1, CType(lobjForm.Controls.Find("ctlInheritedList", True)(0), ListView).Items.Count)
        End Using
    End Sub

    ''' <summary>
    ''' With Group ticked, the Refresh of an administrator's turnover summary asks for the group
    ''' turnover of the login id typed.
    ''' </summary>
    <Fact>
    Public Sub TheGroupTurnoverOfTheLoginIdTypedIsAskedFor()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||1|2~Exch|Turnover~S|N~80|80~1|2~ZALVITRO|24000"), lobjForm As New frmAdminTurnoverSummary
            lobjForm.Show()
            CType(lobjForm.Controls.Cast(Of Control).Single(Function(c) c.GetType.Name = "AutoHidePanel").Controls(0), Button).PerformClick()
            CType(lobjForm.Controls.Find("chkGroup", True)(0), CheckBox).Checked = True
            lobjForm.Controls.Find("txtUSLOGINID", True)(0).Text = "trader1"
            Assert.Null(AdminTests.MessageOf(Sub() CType(lobjForm.Controls.Find("btnFind", True)(0), Button).PerformClick()))
            Assert.Contains("USLOGINID=trader1&", Uri.UnescapeDataString(lobjRequests.Single))
            Assert.Contains("group=Y&", Uri.UnescapeDataString(lobjRequests.Single))
        End Using
    End Sub

End Class
