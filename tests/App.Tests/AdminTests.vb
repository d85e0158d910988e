Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Administration screens: what an add form refuses before it sends, and the permission value a
''' user's record carries to the server.
''' </summary>
Public Class AdminTests

    ''' <summary>
    ''' Runs pobjAction and gives the texts of the message it showed, closing it as the user does;
    ''' after five seconds the last open window is closed, so that no test waits on a dialog.
    ''' </summary>
    Friend Shared Function MessageOf(ByVal pobjAction As System.Action) As String
        Dim lstrText As String = Nothing
        Dim ldteGiveUp As Date = Now.AddSeconds(5)
        Dim lobjTimer As New Timer With {.Interval = 50}
        AddHandler lobjTimer.Tick, Sub()
                                       Dim lobjDialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal OrElse Now > ldteGiveUp)
                                       If lobjDialog Is Nothing Then Exit Sub
                                       lobjTimer.Stop()
                                       lstrText = String.Join("|", Texts(lobjDialog))
                                       lobjDialog.Close()
                                   End Sub
        lobjTimer.Start()
        pobjAction()
        lobjTimer.Stop()
        Return lstrText
    End Function

    Private Shared Iterator Function Texts(ByVal pobjControl As Control) As IEnumerable(Of String)
        Yield pobjControl.Text
        For Each lobjChild As Control In pobjControl.Controls
            For Each lstrText As String In Texts(lobjChild)
                Yield lstrText
            Next
        Next
    End Function

    Private Shared Function Invoke(ByVal pobjForm As Object, ByVal pstrMethod As String, ByVal ParamArray parrArguments() As Object) As Object
        Return pobjForm.GetType().GetMethod(pstrMethod, BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic).Invoke(pobjForm, parrArguments)
    End Function

    <Fact>
    Public Sub ABrokerWithARequiredFieldLeftEmptyGetsTheFormsMessageAndIsNotSent()
        LoginTests.LogIn()
        Using lobjBroker As New frmBroker
            lobjBroker.Id = Constants.General.ADD_MODE
            lobjBroker.Show()
            lobjBroker.Controls("txtBRBrokerId").Text = "B01"
            lobjBroker.Controls("txtBRBranchId").Text = "BR1"
            lobjBroker.Controls("txtBRTraderId").Text = "T01"
            Dim lstrMessage As String = MessageOf(Sub() Invoke(lobjBroker, "btnSave_Click", Nothing, EventArgs.Empty))
            Assert.Contains("Please enter  Broker name", lstrMessage)
            Assert.True(lobjBroker.Visible)

            lobjBroker.Controls("txtBRNAME").Text = "Alpha"
            lobjBroker.Controls("txtBRTraderId").Text = ""
            Assert.Equal("Please enter Trader id", CStr(Invoke(lobjBroker, "ValidateValues")))
        End Using
    End Sub

    ''' <summary>
    ''' Whether the list's column names are drawn on the screen: its header's pixels, as the screen
    ''' shows them (the part on the screen), are mostly not the list's own background.
    ''' </summary>
    Friend Shared Function DrawsItsColumnNames(ByVal pobjList As ListView) As Boolean
        Dim ldteDrawn As Date = Now.AddSeconds(1)
        While Now < ldteDrawn
            Application.DoEvents()
        End While
        Dim lobjHeader As Drawing.Rectangle = Drawing.Rectangle.Intersect(pobjList.RectangleToScreen(New Drawing.Rectangle(2, 2, pobjList.ClientSize.Width - 4, 12)), Screen.PrimaryScreen.Bounds)
        Using lobjShot As New Drawing.Bitmap(lobjHeader.Width, lobjHeader.Height)
            Using lobjGraphics As Drawing.Graphics = Drawing.Graphics.FromImage(lobjShot)
                lobjGraphics.CopyFromScreen(lobjHeader.Location, Drawing.Point.Empty, lobjHeader.Size)
            End Using
            Return Enumerable.Range(0, lobjShot.Width * lobjShot.Height).Count(Function(i) lobjShot.GetPixel(i Mod lobjShot.Width, i \ lobjShot.Width).ToArgb <> pobjList.BackColor.ToArgb) > lobjShot.Width * lobjShot.Height \ 2
        End Using
    End Function

    ''' <summary>
    ''' Branches on the server stand-in: a branch added from the list is listed under its id, under
    ''' the column names drawn, and an edit of it opens with its exchange and keeps it with the new
    ''' name.
    ''' </summary>
    <Fact>
    Public Sub ABranchEditedFromTheListKeepsItsExchange()
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("admin1")))
        Using lobjList As New frmListBrokers
            lobjList.Show()
            Dim lobjRows As ListView = CType(lobjList.Controls.Find("ctlInheritedList", True)(0), ListView)
            Dim lstrName As String = "Branch" & Environment.TickCount
            Dim Broker As Func(Of frmBroker) = Function() Application.OpenForms.OfType(Of frmBroker).Last()
            Dim Save As Func(Of String) = Function() MessageOf(Sub() Invoke(Broker(), "btnSave_Click", Nothing, EventArgs.Empty))
            Dim Cell As Func(Of String, String) = Function(c) lobjRows.Items.Cast(Of ListViewItem).Last().SubItems(lobjRows.Columns.Cast(Of ColumnHeader).First(Function(h) h.Text = c).Index).Text
            Invoke(lobjList, "btnAdd_Click", Nothing, EventArgs.Empty)
            For Each lstrField As String In {"txtBRNAME", "txtBRBrokerId", "txtBRBranchId", "txtBRTraderId"}
                Broker().Controls(lstrField).Text = lstrName
            Next
            Assert.Contains("Successfully Added", Save())
            Assert.True(DrawsItsColumnNames(lobjRows))

            lobjRows.Items.Cast(Of ListViewItem).Last().Selected = True
            Invoke(lobjList, "btnEdit_Click", Nothing, EventArgs.Empty)
            Assert.Equal("NCDEX", Broker().Controls("cmbBREXID").Text)
            Broker().Controls("txtBRNAME").Text = lstrName & "N"
            Assert.Contains("Successfully Updated", Save())
            Assert.Equal({lstrName & "N", modMDI.gobjUtilityEMS.GetExchangeId("NCDEX")}, {Cell("BRNAME"), Cell("BREXID")})
        End Using
    End Sub

    ''' <summary>
    ''' Roles and actions on the server stand-in: a role added with one action allowed and one
    ''' disallowed, then edited to allow another and drop the disallowed one, shows each time what
    ''' was saved when its details are got again.
    ''' </summary>
    <Fact>
    Public Sub ARoleIsGivenActionsAndKeepsThem()
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("admin1")))
        Using lobjRoles As New frmUserRoles
            lobjRoles.Show()
            Dim lstrRole As String = "Dealer" & Environment.TickCount
            Dim List As Func(Of String, ListView) = Function(n) CType(lobjRoles.Controls.Find(n, True)(0), ListView)
            Dim Texts As Func(Of String, String()) = Function(n) List(n).Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
            Dim Press As Func(Of String, String) = Function(b) MessageOf(Sub() Invoke(lobjRoles, b & "_Click", Nothing, EventArgs.Empty))
            Dim Move As Action(Of String, String) = Sub(pstrAction, pstrButton)
                                                        List("lstActions").Items.Cast(Of ListViewItem).Single(Function(i) i.Text = pstrAction).Selected = True
                                                        Press(pstrButton)
                                                    End Sub
            Dim Details As System.Action = Sub()
                                               lobjRoles.Controls.Find("txtRole", True)(0).Text = lstrRole
                                               Press("btnFindRoles")
                                               List("lstRoles").Items(0).Selected = True
                                               Press("btnGetRoleDetails")
                                           End Sub
            Press("btnAddRole")
            lobjRoles.Controls.Find("txtRoleName", True)(0).Text = lstrRole
            Move("My Order Book", "btnAddAllowAction")
            Move("Users", "btnAddDisAllowAction")
            Assert.Contains("Role saved", Press("btnSaveRoleActions"))
            Details()
            Assert.Equal({"My Order Book", "Users"}, {Texts("lstAllowedActions").Single(), Texts("lstDisAllowedActions").Single()})

            Press("btnEditRole")
            List("lstDisAllowedActions").Items(0).Selected = True
            Press("btnRemDisAllowAction")
            Move("Branch", "btnAddAllowAction")
            Assert.Contains("Role saved", Press("btnSaveRoleActions"))
            Details()
            Assert.Equal({"My Order Book", "Branch"}, Texts("lstAllowedActions"))
            Assert.Empty(Texts("lstDisAllowedActions"))
        End Using
    End Sub

    ''' <summary>
    ''' The masters of the server stand-in that the login names, beside the program, as the login's
    ''' Script Master fetches them.
    ''' </summary>
    Friend Shared Sub DownloadStandInsMasters()
        Dim lstrSaved As String = IO.Directory.GetCurrentDirectory()
        IO.Directory.SetCurrentDirectory(IO.Path.GetTempPath())
        Try
            Call New Downloads.clsFTP().HTTPDownload("Masters.zip", "http://" & Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance.SERVER, Nothing)
        Finally
            IO.File.Delete("Masters.zip")
            IO.Directory.SetCurrentDirectory(lstrSaved)
        End Try
    End Sub

    ''' <summary>
    ''' The server stand-in's session of admin1, its masters downloaded beside the program as the
    ''' login's Script Master does (for the screens' Loads and the scrips they look up), and the main
    ''' window, whose menu items pobjTest clicks.
    ''' </summary>
    Friend Shared Sub OnStandInsMastersAsAdmin(ByVal pobjTest As System.Action(Of frmMDI))
        Using lobjFolder As New RunnerFolder()
            frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("admin1")))
            DownloadStandInsMasters()
            Using lobjMDI As New frmMDI
                Try
                    modMDI.gfrmMDIMain = lobjMDI
                    LoginTests.ShowWithoutLogin(lobjMDI)
                    pobjTest(lobjMDI)
                Finally
                    For Each lobjChild As Form In lobjMDI.MdiChildren
                        lobjChild.Dispose()
                    Next
                    modMDI.gfrmMDIMain = Nothing
                    modMDI.DisConnectSQLLiteMasters()
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Securities opens the securities screen on the server stand-in: each tab's header brings its page
    ''' in front at the first click, a security added there is saved and given its id, the search of a
    ''' symbol lists its security, and its details show it (filled on the screen's thread, from both
    ''' answers of its two requests).
    ''' </summary>
    <Fact>
    Public Sub TheSecuritiesItemAddsFindsAndShowsSecurities()
        OnStandInsMastersAsAdmin(Sub(lobjMDI)
                MessageOf(Sub() Invoke(lobjMDI, "mnu_Securities_Clicked"))
                Dim lobjForm As Search.frmSecurity = CType(lobjMDI.MdiChildren.Single(), Search.frmSecurity)
                Dim Box As Func(Of String, Control) = Function(n) lobjForm.Controls.Find(n, True)(0)
                Dim Press As Func(Of String, String) = Function(b) MessageOf(Sub() CType(Box(b), Button).PerformClick())
                Dim lobjTabs As TabControl = CType(Box("tabSecurity"), TabControl)
                For Each lstrPage As String In {"tapNSESecurity", "tapZALVITROSecurity", "tapSecurity"}
                    Dim lobjHeader As Drawing.Rectangle = lobjTabs.GetTabRect(lobjTabs.TabPages.IndexOf(CType(Box(lstrPage), TabPage)))
                    Invoke(lobjTabs, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, lobjHeader.X + lobjHeader.Width \ 2, lobjHeader.Y + lobjHeader.Height \ 2, 0))
                    Dim lobjPage As Drawing.Rectangle = lobjTabs.DisplayRectangle
                    Assert.Equal(lstrPage, lobjTabs.GetChildAtPoint(New Drawing.Point(lobjPage.X + lobjPage.Width \ 2, lobjPage.Y + lobjPage.Height \ 2), GetChildAtPointSkip.Invisible).Name)
                Next
                Press("btnAddSecurity")
                For Each larrField As String() In {({"txtSCSymbol", "DELTA"}), ({"txtSCSeries", "EQ"}), ({"txtSCCompanyName", "Delta Ltd"}), ({"txtSCBuyBack", "N"})}
                    Box(larrField(0)).Text = larrField(1)
                Next
                Assert.Contains("Sucessfully Added Security", Press("btnSaveSecurity"))
                Assert.True(CLng(Box("txtSCID").Text) > 500325)

                Dim lblnOffThread As Boolean
                AddHandler Box("txtSCCompanyName").TextChanged, Sub() lblnOffThread = lblnOffThread OrElse lobjForm.InvokeRequired
                Box("txtSymbol").Text = "ALPHA"
                Press("btnFind")
                Dim lobjList As ListView = CType(Box("lvwSecurity"), ListView)
                Assert.Equal("ALPHA", lobjList.Items.Cast(Of ListViewItem).Single().SubItems(1).Text)
                lobjList.Items(0).Selected = True
                Press("btnGetSelectedSecurity")
                Dim ldteGiveUp As Date = Now.AddSeconds(3)
                Do While Now < ldteGiveUp
                    Application.DoEvents()
                Loop
                Assert.Equal({"ALPHA", "EQ", "ALPHA"}, {Box("txtSCSymbol").Text, Box("txtSCSeries").Text, Box("txtSCCompanyName").Text})
                Assert.False(lblnOffThread)
            End Sub)
    End Sub

    ''' <summary>
    ''' Contracts, ZALVITRO Contracts and GBOT Contracts open the contract screens of NSE, ZALVITRO
    ''' and exchange 6 (whose contracts the GBOT table holds) on the server stand-in: each finds a
    ''' symbol's contracts and shows the details of the one chosen.
    ''' </summary>
    <Fact>
    Public Sub TheContractsItemsFindAndShowTheirExchangesContracts()
        OnStandInsMastersAsAdmin(Sub(lobjMDI)
                For Each larrItem As String() In {({"Contracts", "ALPHA", "txtNCNSymbol"}), ({"ZALVITROContracts", "BETA", "txtBCNAssetCode"}), ({"GBOTContracts", "GOLD", "txtGBContractCode"})}
                    MessageOf(Sub() Invoke(lobjMDI, "mnu_" & larrItem(0) & "_Clicked"))
                    Dim lobjForm As Form = lobjMDI.MdiChildren.Single()
                    lobjForm.Controls.Find("txtSymbol", True)(0).Text = larrItem(1)
                    MessageOf(Sub() Invoke(lobjForm, "btnFind_Click", Nothing, EventArgs.Empty))
                    CType(lobjForm.Controls.Find("lstContract", True)(0), ListView).Items(0).Selected = True
                    MessageOf(Sub() Invoke(lobjForm, "btnGetSelectedContract_Click", Nothing, EventArgs.Empty))
                    Assert.Equal(larrItem(1), lobjForm.Controls.Find(larrItem(2), True)(0).Text)
                    lobjForm.Dispose()
                Next
            End Sub)
    End Sub

    ''' <summary>
    ''' Each permission box stands for one bit of the user's permission value: web login is bit 0
    ''' and view-only bit 38; the value read back checks the same boxes.
    ''' </summary>
    <Fact>
    Public Sub AUsersPermissionsTravelAsOneBitPerBoxAndComeBackTheSame()
        LoginTests.LogIn()
        Using lobjUser As New frmUser
            Invoke(lobjUser, "SetPermissionsTagValues")
            Dim lobjFlags As Control = lobjUser.Controls.Find("grpUSFlags", True)(0)
            Dim lobjWeb As CheckBox = CType(lobjFlags.Controls("chkLoginWeb"), CheckBox)
            Dim lobjViewOnly As CheckBox = CType(lobjFlags.Controls("chkViewOnlyUser"), CheckBox)
            Dim lobjMobile As CheckBox = CType(lobjFlags.Controls("chkLoginMobile"), CheckBox)
            For Each lobjBox As CheckBox In lobjFlags.Controls.OfType(Of CheckBox)()
                lobjBox.Checked = False
            Next
            Dim llngNone As Long = CLng(Invoke(lobjUser, "GetPermissionFromControls", lobjFlags.Controls))
            lobjWeb.Checked = True
            lobjViewOnly.Checked = True
            Dim lstrPermission As String = CStr(Invoke(lobjUser, "GetPermissionFromControls", lobjFlags.Controls))
            Assert.Equal(1L + (1L << 38), CLng(lstrPermission) - llngNone)

            lobjWeb.Checked = False
            lobjViewOnly.Checked = False
            lobjMobile.Checked = True
            Invoke(lobjUser, "SetPermissionsControls", lobjFlags.Controls, lstrPermission)
            Assert.True(lobjWeb.Checked)
            Assert.True(lobjViewOnly.Checked)
            Assert.False(lobjMobile.Checked)
        End Using
    End Sub

    ''' <summary>
    ''' The user search lists the users of the server's answer, read by the names that the screen
    ''' inserts after the header: a user added by the administrator lists back.
    ''' </summary>
    <Fact>
    Public Sub TheUserSearchListsTheUsersOfTheServersAnswer()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||~3|Newton|User|newuser1|NEW1|Active|||||0"), lobjUser As New frmUser
            lobjUser.Show()
            Invoke(lobjUser, "btnFind_Click", Nothing, EventArgs.Empty)
            Assert.StartsWith("/UserSearch?", lobjRequests.Single())
            Dim lobjList As ListView = CType(lobjUser.Controls.Find("lstUsers", True)(0), ListView)
            Assert.Equal(1, lobjList.Items.Count)
            Assert.Equal({"3", "newuser1"}, {lobjList.Items(0).Text, lobjList.Items(0).SubItems(1).Text})
        End Using
    End Sub

    ''' <summary>
    ''' A user's details carry the user in record 3 and the two addresses in records 5 and 6
    ''' (their names in 4): getting the selected user fills the user's tab and both address tabs,
    ''' the address types by their text.
    ''' </summary>
    <Fact>
    Public Sub GettingAUserFillsTheUserAndBothAddressTabs()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||1~1|Trader|One|trader1|CLIENT1|1|||||0",
                "0|~1|~USID|USLOGINID|USFirstName|USStatus|USType|USMarginProductPref|USDeliveryProductPref~1|trader1|Trader|1|1|3|3~ADID|ADType|ADEntityId|ADEntityType|ADLine1~5|Residence|1|User|12 Main Road~6|Office|1|User|4 Park Street"),
              lobjUser As New frmUser
            lobjUser.Show()
            Invoke(lobjUser, "btnFind_Click", Nothing, EventArgs.Empty)
            CType(lobjUser.Controls.Find("lstUsers", True)(0), ListView).Items(0).Selected = True
            Invoke(lobjUser, "btnGetSelectedUser_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"/UserSearch", "/GetUserDetails"}, lobjRequests.Select(Function(r) r.Split("?"c)(0)))
            Assert.Equal({"Active", "12 Main Road", "Residence", "4 Park Street", "Office"},
                         {"cboUSStatus", "txtADLine1", "cboADType", "txtADLine11", "cboADType1"}.Select(Function(n) lobjUser.Controls.Find(n, True)(0).Text))
        End Using
    End Sub

    ''' <summary>
    ''' The deposit preferences are two bit values of the user record, at 27 (IntraDay) and 28
    ''' (Delivery/CNC) of its names: an edit that shows Delivery/CNC and unticks its equity adhoc box
    ''' (bit 1) saves 3 as 1 there and leaves the IntraDay value as it was. A user added next starts
    ''' with every IntraDay box ticked and is sent, whatever the product shown before.
    ''' </summary>
    <Fact>
    Public Sub AUsersDepositPreferencesAreSavedOnEditAndAdd()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Dim lstrDetails As String = "0|~1|~USID|USLOGINID|USFirstName|USStatus|USType|USPassword|USMobilePassword|USTransactionPassword|USBackOfficeId|USFIELD4|" &
            String.Join("|", Enumerable.Range(10, 17).Select(Function(i) "F" & i)) & "|USMarginProductPref|USDeliveryProductPref~1|trader1|Trader|1|1|pass1|mob1|trans1|CLIENT1|ABCDE1234F" &
            New String("|"c, 18) & "1099511627775|3~ADID~~"
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||1~1|Trader|One|trader1|CLIENT1|1|||||0", lstrDetails, lstrDetails, "0|User saved~1~", "0|User added~2~"),
              lobjUser As New frmUser
            lobjUser.Show()
            Invoke(lobjUser, "btnFind_Click", Nothing, EventArgs.Empty)
            CType(lobjUser.Controls.Find("lstUsers", True)(0), ListView).Items(0).Selected = True
            Invoke(lobjUser, "btnGetSelectedUser_Click", Nothing, EventArgs.Empty)
            Invoke(lobjUser, "btnEditUser_Click", Nothing, EventArgs.Empty)
            CType(lobjUser.Controls.Find("cboProduct", True)(0), ComboBox).SelectedIndex = 1
            CType(lobjUser.Controls.Find("chkEQAdhoc_Del", True)(0), CheckBox).Checked = False
            Assert.Contains("User saved", MessageOf(Sub() Invoke(lobjUser, "btnSaveUser_Click", Nothing, EventArgs.Empty)))
            Assert.Contains("&USMarginProductPref=1099511627775&USDeliveryProductPref=1", lobjRequests.Single(Function(r) r.StartsWith("/EditUser?")))

            Invoke(lobjUser, "btnAddUser_Click", Nothing, EventArgs.Empty)
            For Each lstrField As String In {"txtUSLOGINID", "txtUSBackOfficeId", "txtUSPassword", "txtUSMobilePassword", "txtUSTransactionPassword", "txtUSFirstName"}
                lobjUser.Controls.Find(lstrField, True)(0).Text = "newuser2"
            Next
            lobjUser.Controls.Find("txtUSFIELD4", True)(0).Text = "ABCDE1234F"
            Assert.Contains("User added", MessageOf(Sub() Invoke(lobjUser, "btnSaveUser_Click", Nothing, EventArgs.Empty)))
            Assert.Contains("USMarginProductPref=1099511627775&", lobjRequests.Single(Function(r) r.StartsWith("/AddUser?")))
        End Using
    End Sub

    ''' <summary>
    ''' With deposits blocked by a list that names a deposit type (as the sub-user menu's settings
    ''' give it), the form opens with the user deposit locked, and choosing a level that shows
    ''' such a type gives no message and locks its amount.
    ''' </summary>
    <Fact>
    Public Sub ADepositNamedInTheBlockListIsLocked()
        LoginTests.LogIn()
        Using lobjDeposit As New frmUserDeposit
            GetType(frmUserDeposit).GetField("mblnAllowUserDeposits", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(lobjDeposit, False)
            GetType(frmUserDeposit).GetField("mblockDeposits", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(lobjDeposit, {"", "user", "securities"})
            Assert.Null(MessageOf(Sub() lobjDeposit.Show()))
            Assert.False(lobjDeposit.Controls("txtUserAmount0_0").Enabled)
            Assert.Null(MessageOf(Sub() CType(lobjDeposit.Controls.Find("cboDepositLevel", True)(0), ComboBox).SelectedIndex = 1))
            Assert.Equal({"Securities", "False"}, {lobjDeposit.Controls("lblDepositType1_0").Text, CStr(lobjDeposit.Controls("txtUserAmount1_0").Enabled)})
        End Using
    End Sub

End Class
