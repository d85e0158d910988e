Imports System.Reflection
Imports Finisar.SQLite
Imports UserConfiguration
Imports Utilities.UtilitiesHelper
Imports Xunit

' Windows Forms under Mono draws through one native toolkit that is not safe across threads.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The checks the administration screens make before they send a record to the server. Each
''' refusal is a modal MyMessage dialog, answered here from a timer as a user would.
''' </summary>
Public Class ScreenRulesTests

    Shared Sub New()
        ' Picking an exchange reads its contracts' expiry dates from the masters database.
        UtilityScript.MastersConnection = New SQLiteConnection("Data Source=" & IO.Path.Combine(IO.Path.GetTempPath(), "ConfigMasters" & Guid.NewGuid.ToString("N") & ".db") & ";New=True")
        UtilityScript.MastersConnection.Open()
        Using lobjCommand As IDbCommand = UtilityScript.MastersConnection.CreateCommand()
            lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Masters.sql"))
            lobjCommand.ExecuteNonQuery()
        End Using
        ' The views the search makes when the terminal's masters database exists.
        Dim lobjViews As Object = Activator.CreateInstance(GetType(Utilities.ContractSearchController))
        For Each lstrView As String In {"CreateViewMyContracts", "CreateViewMyExpiryDates", "CreateViewMySymbols"}
            GetType(Utilities.ContractSearchController).GetMethod(lstrView, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lobjViews, Nothing)
        Next
        ' NSE (2) trades Equity (1) and Derivative (2) with its Futures (2).
        Dim lintExchanges(7) As Integer, lintMarkets(7, 9) As Integer, lintSegments(7, 9, 6) As Integer
        lintExchanges(2) = 2
        lintMarkets(2, 1) = 1
        lintMarkets(2, 2) = 2
        lintSegments(2, 2, 2) = 2
        ' Securities (1) are traded on both of NSE's markets.
        Dim lintCategories(7, 9, 3) As Integer
        lintCategories(2, 1, 1) = 1
        lintCategories(2, 2, 1) = 1
        UtilityEMS.GetInstance.InitializeEMS(lintExchanges, lintMarkets, lintSegments, 9, 6, lintCategories)
    End Sub

    ''' <summary>Hosts the screen on a form, as its list screen does, and shows it.</summary>
    Private Shared Function Open(Of T As Control)(ByVal pobjScreen As T) As T
        Dim lobjForm As New Form With {.Text = "Admin"}
        lobjForm.Controls.Add(pobjScreen)
        CallByName(pobjScreen, "GetParentForm", CallType.Set, lobjForm)
        lobjForm.Show()
        Application.DoEvents()
        Return pobjScreen
    End Function

    Private Shared Function Part(Of T As Control)(ByVal pobjScreen As Control, ByVal pstrName As String) As T
        Return CType(pobjScreen.Controls.Find(pstrName, True)(0), T)
    End Function

    Private Shared Function Texts(ByVal pobjControl As Control) As IEnumerable(Of String)
        Return {pobjControl.Text}.Concat(pobjControl.Controls.Cast(Of Control).SelectMany(Function(c) Texts(c)))
    End Function

    ''' <summary>Runs pobjAction, pressing OK on every dialog it shows; returns their texts.</summary>
    Private Shared Function Messages(ByVal pobjAction As Action) As List(Of String)
        Dim lobjShown As New List(Of String)
        Dim lobjTimer As New Timer With {.Interval = 50}
        AddHandler lobjTimer.Tick, Sub()
                                       Dim lobjDialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                       If lobjDialog Is Nothing Then Exit Sub
                                       lobjShown.Add(String.Join(" ", Texts(lobjDialog)))
                                       CType(lobjDialog.Controls.Find("btnOK", True)(0), Button).PerformClick()
                                   End Sub
        lobjTimer.Start()
        Try
            pobjAction()
        Finally
            lobjTimer.Stop()
        End Try
        Return lobjShown
    End Function

    ''' <summary>Presses the button as the user does; the answer is every dialog it raised.</summary>
    Private Shared Function Press(ByVal pobjScreen As Control, ByVal pstrButton As String) As String
        Dim lobjButton As Button = Part(Of Button)(pobjScreen, pstrButton)
        Return String.Join(" / ", Messages(Sub() GetType(Button).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lobjButton, {EventArgs.Empty})))
    End Function

    <Fact>
    Public Sub MarkToMarket_NeedsItsSelections_ACutOffForAutoSquareOff_AndRisingWarningLevels()
        Dim lobjScreen As MarkToMarket = Open(New MarkToMarket)
        Dim lblnValid As Boolean
        Dim Validate As Func(Of String) = Function() String.Join(" / ", Messages(Sub() lblnValid = lobjScreen.ValidateInputValues()))

        Assert.Contains("Please Select Category", Validate())
        Assert.False(lblnValid)

        Part(Of ComboBox)(lobjScreen, "cboCategory").SelectedIndex = 0
        Part(Of ComboBox)(lobjScreen, "cboExchange").SelectedIndex = 1
        Part(Of ComboBox)(lobjScreen, "cboMarket").SelectedIndex = 1
        Part(Of ComboBox)(lobjScreen, "cboWarningCategory").SelectedIndex = 0
        Part(Of ComboBox)(lobjScreen, "cboWarningType").SelectedIndex = 1
        ' A market of its own needs a category of its own, not ALL.
        Assert.Contains("Please select any specific Category value for Market Selected", Validate())
        ' A category refills the exchanges and markets it trades on.
        Part(Of ComboBox)(lobjScreen, "cboCategory").SelectedIndex = 1
        Part(Of ComboBox)(lobjScreen, "cboExchange").SelectedIndex = 1
        Part(Of ComboBox)(lobjScreen, "cboMarket").SelectedIndex = 1

        Part(Of CheckBox)(lobjScreen, "chkAutoSquareoff").Checked = True
        Assert.Contains("CutOff Level value cannot be blank for AutoSquareOff Selected", Validate())
        Part(Of TextBox)(lobjScreen, "txtCutOffPercentage").Text = "12"

        Assert.Contains("Warning Levels should not be Blank !!!", Validate())
        Part(Of TextBox)(lobjScreen, "txtWarningLevel1").Text = "30"
        Part(Of TextBox)(lobjScreen, "txtWarningLevel2").Text = "20"
        Assert.Contains("Warning Levels should be higher with levels", Validate())
        Assert.False(lblnValid)

        ' Levels are compared as whole numbers, so 1.2 then 1.4 is no fall and passes.
        Part(Of TextBox)(lobjScreen, "txtWarningLevel1").Text = "1.2"
        Part(Of TextBox)(lobjScreen, "txtWarningLevel2").Text = "1.4"
        Assert.Equal("", Validate())
        Assert.True(lblnValid)
        lobjScreen.ParentForm.Close()
    End Sub

    ''' <summary>
    ''' The dealer certificate and trading rights lists, each given a form of its own to show with
    ''' no detail in it yet: Add and Edit show that form.
    ''' </summary>
    <Fact>
    Public Sub Lists_AddAndEditShowTheCalledFormWithoutItsDetail()
        For Each lobjList As Control In {Open(Of Control)(New ListDealerCertificate), Open(Of Control)(New ListTradingRights)}
            Dim lobjCalled As New Form
            CallByName(lobjList, "CalledForm", CallType.Set, lobjCalled)
            Press(lobjList, "btnAdd")
            Assert.True(lobjCalled.Visible)
            lobjCalled.Hide()
            Part(Of ListView)(lobjList, "ctlInheritedList").Items.Add("5").Selected = True
            Press(lobjList, "btnEdit")
            Assert.True(lobjCalled.Visible)
            lobjCalled.Close()
            lobjList.FindForm.Close()
        Next
    End Sub

    <Fact>
    Public Sub TradingRights_NeedALoginACategoryAnExchange_AndAMarketForASegment()
        Dim lobjScreen As TradingRights = Open(New TradingRights)
        Assert.Contains("Please enter login id.", Press(lobjScreen, "btnSave"))

        Part(Of TextBox)(lobjScreen, "txtUSLOGINID").Text = "DEALER1"
        Part(Of ComboBox)(lobjScreen, "cboTRGCategory").SelectedIndex = -1
        Assert.Contains("Category value can not be blank for Trading Rights", Press(lobjScreen, "btnSave"))

        Part(Of ComboBox)(lobjScreen, "cboTRGCategory").SelectedIndex = 1
        Part(Of ComboBox)(lobjScreen, "cboTRGExchange").SelectedIndex = 0
        Assert.Contains("Exchange value can not be blank or All for Trading Rights", Press(lobjScreen, "btnSave"))
        lobjScreen.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub ContractMargin_NeedsAUserAnExchangeAMarket_AndAValueWithItsType()
        Dim lobjScreen As ContractMargin = Open(New ContractMargin)
        Part(Of ComboBox)(lobjScreen, "cboUserProfilelevel").SelectedIndex = 0
        Assert.Contains("Enter User details", Press(lobjScreen, "btnSave"))

        ' A profile's record needs no user.
        Part(Of ComboBox)(lobjScreen, "cboUserProfileLevel").SelectedIndex = 1
        Part(Of ComboBox)(lobjScreen, "cboCMEXID").SelectedIndex = -1
        Assert.Contains("Exchange value can not be blank or All for Contract Margin", Press(lobjScreen, "btnSave"))

        Part(Of ComboBox)(lobjScreen, "cboCMEXID").SelectedIndex = 1
        Part(Of ComboBox)(lobjScreen, "cboCMMarketId").SelectedIndex = -1
        Assert.Contains("Market value can not be blank or All for Contract Margin", Press(lobjScreen, "btnSave"))

        Part(Of ComboBox)(lobjScreen, "cboCMMarketId").SelectedIndex = 1
        Part(Of ComboBox)(lobjScreen, "cboCMMarginType").SelectedIndex = -1
        Part(Of ComboBox)(lobjScreen, "cboCMFIELD3").SelectedIndex = -1
        Part(Of TextBox)(lobjScreen, "txtCMValue").Text = ""
        Part(Of TextBox)(lobjScreen, "txtCMFIELD1").Text = ""
        Assert.Contains("Value/Cash Carry Value can not be blank for selected Margins", Press(lobjScreen, "btnSave"))

        Part(Of TextBox)(lobjScreen, "txtCMValue").Text = "5"
        Assert.Contains("Value can not be blank for selected Intraday Margin", Press(lobjScreen, "btnSave"))
        lobjScreen.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub RightsLimits_NeedAUserAndACategory()
        Dim lobjScreen As RightsLimits = Open(New RightsLimits)
        Part(Of ComboBox)(lobjScreen, "cboUserProfileLevel").SelectedIndex = 0
        Assert.Contains("Enter User details", Press(lobjScreen, "btnSubmit"))

        ' A profile's record needs no user.
        Part(Of ComboBox)(lobjScreen, "cboUserProfileLevel").SelectedIndex = 1
        Part(Of ComboBox)(lobjScreen, "cboRLCategory").SelectedIndex = 0
        Assert.Contains("Category value can not be Blank", Press(lobjScreen, "btnSubmit"))
        lobjScreen.ParentForm.Close()
    End Sub

    ''' <summary>
    ''' A new user's rights and limits go to the server under the names of the add template's
    ''' column-name record, with the screen's values from its data record.
    ''' </summary>
    <Fact>
    Public Sub RightsLimits_AddSendsTheUsersLimitsUnderTheTemplatesNames()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|RightLimit added|0")
            DataForStocks.GetDataForStocks.GetInstance.InitializeGetDataForStock(UtilityConnParameters.GetInstance, Nothing)

            Dim lobjScreen As RightsLimits = Open(New RightsLimits)
            lobjScreen.Id = Constants.General.ADD_MODE
            lobjScreen.CheckMode()
            Part(Of ComboBox)(lobjScreen, "cboUserProfileLevel").SelectedIndex = 0
            Part(Of TextBox)(lobjScreen, "txtUSLOGINID").Text = "newuser1"
            Part(Of TextBox)(lobjScreen, "txtUSBackOfficeId").Text = "NEW1"
            Part(Of TextBox)(lobjScreen, "txtRLUSID").Text = "3"
            Part(Of ComboBox)(lobjScreen, "cboRLCategory").SelectedIndex = 1
            ' Of the two order types, intraday (2) alone is chosen.
            Part(Of ListBox)(lobjScreen, "lbxRLOrderType").SetSelected(0, True)
            Assert.Contains("Successfully Added", Press(lobjScreen, "btnSubmit"))
            Assert.StartsWith("/AddRightLimit?", lobjRequests.Single())
            Assert.Contains("RLUSID=3&", lobjRequests.Single())
            Assert.Contains("RLOrderType=2&", Uri.UnescapeDataString(lobjRequests.Single()))
            lobjScreen.ParentForm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The right limits under a user ask for the user's back office id as the account, and the
    ''' rows of the answer list with their blank criteria (columns 5 to 9) shown as ALL.
    ''' </summary>
    <Fact>
    Public Sub ListRightLimits_AskForTheUsersAccountAndShowBlankCriteriaAsAll()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||1|11~RLID|USLOGINID|USBackOfficeId|RLType|RLUserLevel|RLExchange|RLMarket|RLSegment|RLSymbol|RLSeries|RLLimit~SRNO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SRNO~80|80|80|80|80|80|80|80|80|80|80~1|2|3|4|5|6|7|8|9|10|11~1|trader1|CLIENT1|0||2||||EQ|1000000")
            DataForStocks.GetDataForStocks.GetInstance.InitializeGetDataForStock(UtilityConnParameters.GetInstance, Nothing)

            Dim lobjScreen As ListRightLimits = Open(New ListRightLimits)
            lobjScreen.BackofficeId = "CLIENT1"
            Assert.StartsWith("/ListRightLimit?", lobjRequests.Single())
            Assert.Contains("account=CLIENT1&", lobjRequests.Single())
            Dim lobjRow As ListViewItem = Part(Of ListView)(lobjScreen, "ctlInheritedList").Items(0)
            Assert.Equal({"1", "2", "ALL", "ALL", "EQ", "1000000"}, {0, 5, 6, 8, 9, 10}.Select(Function(i) lobjRow.SubItems(i).Text))
            lobjScreen.ParentForm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Add on the risk preferences list shows its editor with the MARGIN and MTM check boxes drawn,
    ''' so a flag can be ticked: a box's place on the screen shows more than the panel behind it.
    ''' </summary>
    <Fact>
    Public Sub ListRiskPreferences_AddShowsTheFlagsToTick()
        Dim lobjScreen As ListRiskPreferences = Open(New ListRiskPreferences)
        lobjScreen.ParentForm.ClientSize = New Drawing.Size(900, 500)
        Press(lobjScreen, "btnAdd")
        For lintPass As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
        Dim lobjFlag As Control = Part(Of Control)(lobjScreen, "chkMargin1")
        Dim lobjPlace As Drawing.Rectangle = lobjFlag.RectangleToScreen(lobjFlag.ClientRectangle)
        Using lobjShot As New Drawing.Bitmap(lobjPlace.Width, lobjPlace.Height)
            Using lobjGraphics As Drawing.Graphics = Drawing.Graphics.FromImage(lobjShot)
                lobjGraphics.CopyFromScreen(lobjPlace.Location, Drawing.Point.Empty, lobjPlace.Size)
            End Using
            Assert.True(Enumerable.Range(0, lobjShot.Width * lobjShot.Height).Select(Function(p) lobjShot.GetPixel(p Mod lobjShot.Width, p \ lobjShot.Width)).Distinct.Count > 1)
        End Using
        lobjScreen.ParentForm.Close()
    End Sub

    ''' <summary>
    ''' The user screen opens the configuration of its user, who has none yet: the save sends it
    ''' under that user's id.
    ''' </summary>
    <Fact>
    Public Sub UserConfigurationDetails_ForAUserSavesUnderThatUsersId()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "1|No user configuration|0", "0|User configuration saved|0")
            DataForStocks.GetDataForStocks.GetInstance.InitializeGetDataForStock(UtilityConnParameters.GetInstance, Nothing)
            Dim lobjScreen As UserConfigurationDetails = Open(New UserConfigurationDetails)
            lobjScreen.Id = ""
            lobjScreen.UserId = "7"
            lobjScreen.BackofficeId = "CLIENT1"
            lobjScreen.GetDataFromServer = DataForStocks.GetDataForStocks.GetInstance
            lobjScreen.SetUserConfigurationDetails()
            Press(lobjScreen, "btnSave")
            Assert.Contains("UCUsId=7&", Uri.UnescapeDataString(lobjRequests(1)))
            lobjScreen.ParentForm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' A new configuration at the profile level: the profile picked in the profile search is
    ''' saved under that profile's id.
    ''' </summary>
    <Fact>
    Public Sub UserConfigurationDetails_ForAPickedProfileSavesUnderThatProfilesId()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "1|No user configuration|0", "0||1~5|Retail Basic|basic", "0|User configuration saved|0")
            DataForStocks.GetDataForStocks.GetInstance.InitializeGetDataForStock(UtilityConnParameters.GetInstance, Nothing)
            Dim lobjScreen As UserConfigurationDetails = Open(New UserConfigurationDetails)
            lobjScreen.Id = ""
            lobjScreen.GetDataFromServer = DataForStocks.GetDataForStocks.GetInstance
            lobjScreen.SetUserConfigurationDetails()
            Part(Of ComboBox)(lobjScreen, "cboUserProfileLevel").SelectedIndex = 2
            Press(lobjScreen, "btnProfileSearch")
            Dim lobjSearch As Form = Application.OpenForms.OfType(Of Search.frmProfileSearch).Single
            Press(lobjSearch, "cmdFind")
            Part(Of ListView)(lobjSearch, "ctlFoundList").Items(0).Selected = True
            Press(lobjSearch, "cmdDone")
            Press(lobjScreen, "btnSave")
            Assert.Contains("UCPFId=5&", Uri.UnescapeDataString(lobjRequests(2)))
            lobjScreen.ParentForm.Close()
        End Using
    End Sub
End Class
