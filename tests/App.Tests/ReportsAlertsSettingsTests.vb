Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Constants
Imports Finisar.SQLite
Imports Xunit

''' <summary>
''' Alerts, settings and reports: a price alert checked against the depth broadcast, the user's
''' settings written to and read back from the SQLite settings database, and an exchange report
''' listing the rows of a server answer.
''' </summary>
Public Class ReportsAlertsSettingsTests

    Private Const KEY As String = "60^1^1^500112"

    ''' <summary>A depth message of ZALVITRO equity token 500112 whose last price is pstrLastPrice.</summary>
    Private Shared Function Depth(ByVal pstrLastPrice As String) As String
        Return MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT & "|10:15:00|1|1|500112|||10|" & pstrLastPrice
    End Function

    ''' <summary>
    ''' Checks each price in turn, pintSecondsApart seconds after the last hit, and gives the prices at
    ''' which the alert fired; the alert waits 60 seconds after a hit.
    ''' </summary>
    Private Shared Function Hits(ByVal pintType As Integer, ByVal pdecValue As Decimal, ByVal pintCount As Integer, ByVal pintSecondsApart As Integer, ByVal ParamArray parrPrices() As String) As List(Of String)
        Dim lobjAlert As New UserAlert With {.ExchangeId = 1, .MarketId = 1, .Token = 500112, .Count = pintCount, .Interval = 60, .Symbol = "ACME"}
        lobjAlert.UserAlertDetails.Add(New UserAlertDetails With {.AlertID = 1, .PriceType = UserAlertDetailBean.PRICETYPE_LTP_VALUE, .Type = pintType, .Value = CLng(pdecValue * General.AMOUNT_FACTOR)})
        Dim lobjThread As New UserAlertThread(lobjAlert)
        Dim lobjHits As New List(Of String)
        Dim lstrPrice As String = ""
        AddHandler lobjThread.AlertHit, Sub(pstrAlertId, pstrPriceType, pstrType, pstrValueType, pstrValue, pstrValueHit, pstrTotalCount, pstrNoOfTimesHit, pstrLastHitAs, pstrRemarks, pstrKey, pstrSymbol) lobjHits.Add(lstrPrice)
        For Each lstrPrice In parrPrices
            Dim lobjDetail As UserAlertDetails = lobjAlert.UserAlertDetails(0)
            If lobjDetail.NoOfTimesHit > 0 Then lobjDetail.LastHitAt = Now.AddSeconds(-pintSecondsApart)
            lobjThread.CheckValues(KEY, Depth(lstrPrice))
        Next
        Return lobjHits
    End Function

    <Fact>
    Public Sub APriceAlertFiresOnceWhenTheLastPriceCrossesIt()
        Assert.Equal({"250.00"}, Hits(UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE, 250D, 1, 61, "249.95", "250.00", "251.50"))
    End Sub

    <Fact>
    Public Sub EachConditionComparesTheLastPriceItsOwnWayAfterEachIntervalUntilTheCountIsReached()
        Assert.Equal({"99.50", "98.00"}, Hits(UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE, 100D, 2, 61, "100.05", "99.50", "98.00", "97.00"))
        Assert.Equal({"101.25"}, Hits(UserAlertDetailBean.TYPE_EQUAL_VALUE, 101.25D, 3, 61, "101.20", "101.25", "101.30"))
        ' Within the interval after a hit, a price that meets the condition again does not fire.
        Assert.Equal({"99.50"}, Hits(UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE, 100D, 2, 30, "99.50", "98.00"))
        ' A message of another scrip's depth is not compared.
        Dim lobjAlert As New UserAlert With {.ExchangeId = 1, .MarketId = 1, .Token = 500113, .Count = 1}
        lobjAlert.UserAlertDetails.Add(New UserAlertDetails With {.PriceType = UserAlertDetailBean.PRICETYPE_LTP_VALUE, .Type = UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE, .Value = 1})
        Dim lobjThread As New UserAlertThread(lobjAlert)
        lobjThread.CheckValues(KEY, Depth("300.00"))
        Assert.Equal(0, lobjAlert.UserAlertDetails(0).NoOfTimesHit)
    End Sub

    ''' <summary>
    ''' A spread alert ("spread >= 5.25") compares its scrip's last price less the other exchange's,
    ''' and an index change alert ("change % >= 5") the change over the previous close, both at the
    ''' scale that the screen saves: spreads of 5.20 and 5.40, then changes of 20 on 1020 (2%) and 50
    ''' on 1050 (5%).
    ''' </summary>
    <Fact>
    Public Sub ASpreadOrIndexChangeAlertComparesAtTheScaleThatTheScreenSaves()
        Dim lobjAlert As New UserAlert With {.ExchangeId = 1, .MarketId = 1, .Token = 500112, .Count = 1, .Interval = 60, .Symbol = "ACME"}
        lobjAlert.UserAlertDetails.Add(New UserAlertDetails With {.AlertID = 1, .PriceType = UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE, .Type = UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE, .Value = CLng(5.25D * General.AMOUNT_FACTOR)})
        lobjAlert.UserAlertDetails.Add(New UserAlertDetails With {.AlertID = 2, .PriceType = UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE, .Type = UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE, .Value = CLng(5D * General.AMOUNT_FACTOR)})
        Dim lobjThread As New UserAlertThread(lobjAlert)
        Dim lobjHits As New List(Of String)
        AddHandler lobjThread.AlertHit, Sub(pstrAlertId, pstrPriceType, pstrType, pstrValueType, pstrValue, pstrValueHit, pstrTotalCount, pstrNoOfTimesHit, pstrLastHitAs, pstrRemarks, pstrKey, pstrSymbol) lobjHits.Add(pstrAlertId)
        lobjThread.CheckValues("60^2^1^500112", MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT & "|10:15:00|2|1|500112|||10|100.00")
        lobjThread.CheckValues(KEY, Depth("105.20"))
        lobjThread.CheckValues("69^1", MessageIdentifiers.MESSAGE_Concise_Index & "|1|1020.00|20.00")
        Assert.Empty(lobjHits)
        lobjThread.CheckValues(KEY, Depth("105.40"))
        lobjThread.CheckValues("69^1", MessageIdentifiers.MESSAGE_Concise_Index & "|1|1050.00|50.00")
        Assert.Equal({"1", "2"}, lobjHits)
    End Sub

    ''' <summary>
    ''' Saved alerts are cached when the alerts start, two on one scrip each with its thread, and the
    ''' depth message that the main window routes from the broadcast reaches them through the alerts'
    ''' pump: the crossing of 250 (saved at the screen's scale) counts as a hit, "LTP >= 5000" and a
    ''' message of another scrip do not.
    ''' </summary>
    <Fact>
    Public Sub ADepthMessageRoutedByTheMainWindowFiresTheSavedAlertOfItsScrip()
        LoginTests.LogIn()
        Using lobjFolder As New RunnerFolder(General.DATABASE_USER_ALERTS & ".db"), lobjMDI As New frmMDI
            Try
                Assert.True(Utilities.LocalDbUtility.OpenUserSpecificDatabase(modMDI.gobjUserAlertConnection, 7, General.DATABASE_USER_ALERTS, False))
                Using lobjCommand As SQLiteCommand = modMDI.gobjUserAlertConnection.CreateCommand()
                    lobjCommand.CommandText = "INSERT INTO UserAlerts (UAID, UAUSID, UAEXID, UASegmentId, UAToken, UANSEToken, UABSEToken, UASymbol, UACount, UAValidUpto, UAActive, UAInterval, UAROWSTATE) VALUES (1, 7, 1, 1, 500112, -1, -1, 'ACME', 1, @ValidUpto, 1, 60, 1), (2, 7, 1, 1, 500112, -1, -1, 'ACME', 1, @ValidUpto, 1, 60, 1);" &
                        "INSERT INTO UserAlertDetail (UADID, UADUAID, UADPriceType, UADType, UADValueType, UADValue, UADCount, UADROWSTATE) VALUES (1, 1, @PriceType, @Type, 1, 500000, 0, 1), (2, 2, @PriceType, @Type, 1, 25000, 0, 1)"
                    For Each lobjValue As KeyValuePair(Of String, Object) In New Dictionary(Of String, Object) From {{"@ValidUpto", Now.AddDays(1).ToString("yyyy-MM-dd") & " 23:30:00"}, {"@PriceType", UserAlertDetailBean.PRICETYPE_LTP_VALUE}, {"@Type", UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE}}
                        Dim lobjParameter As Data.Common.DbParameter = lobjCommand.CreateParameter()
                        lobjParameter.ParameterName = lobjValue.Key
                        lobjParameter.Value = lobjValue.Value
                        lobjCommand.Parameters.Add(lobjParameter)
                    Next
                    lobjCommand.ExecuteNonQuery()
                End Using
                modMDI.gobjUserAlertController = New UserAlertsController()
                modMDI.gobjUserAlertsHit = New ObjectModel.ObservableCollection(Of UserAlertHitNotification)
                Dim lobjRoute As MethodInfo = GetType(frmMDI).GetMethod("RouteDirectBroadcastMessage", BindingFlags.Instance Or BindingFlags.NonPublic)
                lobjRoute.Invoke(lobjMDI, {Depth("251.00").Replace("500112", "500113")})
                lobjRoute.Invoke(lobjMDI, {Depth("250.05")})
                Dim ldteGiveUp As Date = Now.AddSeconds(5)
                While modMDI.gobjUserAlertsHit.Count = 0 AndAlso Now < ldteGiveUp
                    Threading.Thread.Sleep(50)
                End While
                Threading.Thread.Sleep(300)
                Assert.Equal(1, modMDI.gobjUserAlertsHit.Count)
                Assert.Equal("2", CStr(modMDI.gobjUserAlertsHit(0).AlertID))
            Finally
                If modMDI.gobjUserAlertController IsNot Nothing Then modMDI.gobjUserAlertController.StopBroadcastPump = True
                modMDI.gobjUserAlertController = Nothing
                modMDI.gobjUserAlertsHit = Nothing
                If modMDI.gobjUserAlertConnection IsNot Nothing Then modMDI.gobjUserAlertConnection.Close()
                modMDI.gobjUserAlertConnection = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The shipped settings database: a value written under a key is read back after the
    ''' connection is closed and opened again, a second write replaces it, and a key never written
    ''' reads as its default. So too on the SQL Server Express of a ZALRORO user (the test login's),
    ''' which stores each key upper-cased and finds it as written: a setting saved twice is read at
    ''' the next login, and the store keeps one row a key.
    ''' </summary>
    <Fact>
    Public Sub SettingsSavedAreReadBackAfterTheDatabaseIsOpenedAgain()
        Dim lstrFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".db")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, General.DATABASE_USER_SCREEN_FIELDS & ".db"), lstrFile)
        Dim lstrConnection As String = "Data Source=" & lstrFile & ";New=False;Compress=True;Synchronous=False"
        Try
            Using lobjConnection As New SQLiteConnection(lstrConnection)
                lobjConnection.Open()
                Assert.True(UserSettings.SetValueForKey(lobjConnection, 7, UserSettings.DefaultMarket, "NSE"))
                Assert.True(UserSettings.SetValueForKey(lobjConnection, 7, UserSettings.DefaultMarket, "ZALVITRO"))
                Assert.True(UserSettings.SetValueForKey(lobjConnection, 7, UserSettings.DelayInUserSearch, "1500"))
            End Using
            Using lobjConnection As New SQLiteConnection(lstrConnection)
                lobjConnection.Open()
                Assert.Equal("ZALVITRO", UserSettings.GetValueFromKey(lobjConnection, UserSettings.DefaultMarket, "NSE"))
                Assert.Equal("1500", UserSettings.GetValueFromKey(lobjConnection, UserSettings.DelayInUserSearch, "1000"))
                Assert.Equal("1000", UserSettings.GetValueFromKey(lobjConnection, UserSettings.DelayInScripSearchInMW, "1000"))
            End Using
        Finally
            File.Delete(lstrFile)
        End Try
        LoginTests.LogIn()
        modMDI.gblnRefreshMTM = True
        ' Without the main window, whose indices the last key takes, the Save writes all keys but that one.
        modMDI.SaveUserSettingsSQL()
        modMDI.SaveUserSettingsSQL()
        modMDI.gblnRefreshMTM = False
        modMDI.gobjUserScreenFieldsConn.Close()
        modMDI.GetUserSettingsSQL()
        Assert.True(modMDI.gblnRefreshMTM)
        Using lobjCommand As New SqlClient.SqlCommand("SELECT COUNT(*) - COUNT(DISTINCT UStKey) FROM UserSettings", modMDI.gobjUserScreenFieldsConn)
            Assert.Equal(0, CInt(lobjCommand.ExecuteScalar()))
        End Using
    End Sub

    ''' <summary>
    ''' The settings that a user saved are read at the next start and shown by the settings window
    ''' of that user, whose database comes fresh from the shipped template: the window loads whole
    ''' and stays open.
    ''' </summary>
    <Fact>
    Public Sub TheSettingsWindowShowsTheSettingsSavedForTheUser()
        LoginTests.LogIn()
        ' A user of the local settings store, not of the back office's SQL Server, whose database
        ' is opened afresh (another test's login may have left its own open).
        modMDI.gblnZALROROSelf = False
        If modMDI.gobjSQLLiteUserScreenFieldsCon IsNot Nothing Then modMDI.gobjSQLLiteUserScreenFieldsCon.Close()
        modMDI.gobjSQLLiteUserScreenFieldsCon = Nothing
        Using lobjFolder As New RunnerFolder(General.DATABASE_USER_SCREEN_FIELDS & ".db")
            Try
                Assert.True(Utilities.LocalDbUtility.OpenUserSpecificDatabase(modMDI.gobjSQLLiteUserScreenFieldsCon, 7, General.DATABASE_USER_SCREEN_FIELDS, False))
                UserSettings.OpenTable(modMDI.gobjSQLLiteUserScreenFieldsCon, 7)
                Assert.True(UserSettings.SetValueForKey(modMDI.gobjSQLLiteUserScreenFieldsCon, 7, UserSettings.AlwaysOpenAllInOrdEntry, "True"))
                modMDI.GetUserSettings()
                Using lobjSettings As New frmUserSettings
                    lobjSettings.Show()
                    Assert.False(lobjSettings.IsDisposed)
                    Assert.True(CType(lobjSettings.Controls.Find("chkAlwaysOpenAllInOrdEntry", True)(0), CheckBox).Checked)
                End Using
            Finally
                If modMDI.gobjUserAlertController IsNot Nothing Then modMDI.gobjUserAlertController.StopBroadcastPump = True
                modMDI.gobjUserAlertController = Nothing
                modMDI.gobjSQLLiteUserScreenFieldsCon.Close()
                modMDI.gobjSQLLiteUserScreenFieldsCon = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The exchange report's page is the server's, with the parts of App.config each followed by the
    ''' user's login key and login id.
    ''' </summary>
    <Fact>
    Public Sub TheExchangeReportOpensTheServersPageWithTheUsersKeyAndLoginId()
        LoginTests.LogIn()
        Using lobjFolder As New RunnerFolder("Screens.db", "UserScreenFields.db"), lobjReport As New frmExchangeAdminReportUSE
            Const FLAGS As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
            GetType(frmExchangeAdminReportUSE).GetMethod("GenerateUrl", FLAGS).Invoke(lobjReport, Nothing)
            Assert.Equal("http://" & HTTPRequestHelper.HTTPHelper.ServerCurrent & "/ExchangeReport?LoginKey=abc123&LoginId=" & modMDI.gobjUtilityLoginDetails.UserLoginId,
                         GetType(frmExchangeAdminReportUSE).GetField("mstrReportUrl", FLAGS).GetValue(lobjReport))
        End Using
    End Sub

    <Fact>
    Public Sub AnExchangeReportListsTheRowsOfTheServersAnswer()
        Dim lstrAnswer As String = "0||2|3|~OEOrderNumber|OESymbol|OEVolume~S|S|N~8|4|3~1|2|3~1001|ACME|100~1002|BETA|250"
        ' The list reads its columns' screen fields from the databases beside the running program.
        Using lobjFolder As New RunnerFolder("Screens.db", "UserScreenFields.db"), lobjReport As New frmExchangeAdminReportUSE
            Dim lobjRefresh As MethodInfo = GetType(frmExchangeAdminReportUSE).GetMethod("RefreshForm", BindingFlags.Instance Or BindingFlags.NonPublic)
            lobjRefresh.Invoke(lobjReport, {lstrAnswer})
            Dim lobjOrders = CType(lobjReport.Controls.Find("ctlInheritedListOrder", True)(0), InheritedList.InheritedVirtualListfast)
            Assert.Equal(2, lobjOrders.GetItemCount())
            Assert.True(lobjReport.Controls.Find("btnFind", True)(0).Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Cancel All of the client report names every listed order by its OEID column, whatever its
    ''' place, joined by commas.
    ''' </summary>
    <Fact>
    Public Sub CancelAllOfTheClientReportNamesEveryListedOrderById()
        Dim lstrAnswer As String = "0||3|3|~OEOrderNumber|OEID|OEStatus~S|N|S~80|40|60~1|2|3~1001|11|Pending~1002|12|Traded~1003|13|Pending"
        Using lobjFolder As New RunnerFolder("Screens.db", "UserScreenFields.db"), lobjReport As New frmExchangeAdminReportUSE
            GetType(frmExchangeAdminReportUSE).GetMethod("RefreshForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjReport, {lstrAnswer})
            Dim lobjSelected As MethodInfo = GetType(frmExchangeAdminReportUSE).GetMethod("SelectedNodes", BindingFlags.Instance Or BindingFlags.NonPublic)
            Assert.Equal("11,12,13", lobjSelected.Invoke(lobjReport, {True, False}))
        End Using
    End Sub

    ''' <summary>
    ''' The links that the menu keeps after a removal replace the stored ones, and Useful Links opens
    ''' each stored link in its own window, titled with its name.
    ''' </summary>
    <Fact>
    Public Sub UsefulLinksOpenTheLinksThatRemainAfterARemoval()
        LoginTests.LogIn()
        Using lobjFolder As New RunnerFolder(), lobjMDI As New frmMDI
            modMDI.gfrmMDIMain = lobjMDI
            modMDI.WriteLinkToFile(modMDI.UsefullLinksFile, "Old|http://127.0.0.1:1/old")
            GetType(frmMDI).GetMethod("mnu_RemoveSelectedLink_Clicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, {"Quotes|http://127.0.0.1:1/quotes" & vbCrLf & "News|http://127.0.0.1:1/news" & vbCrLf})
            GetType(frmMDI).GetMethod("mnu_UsefullLinks_Clicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
            Dim lobjLinks = lobjMDI.MdiChildren.OfType(Of frmUseFullLinks)().ToList()
            Assert.Equal({"Quotes", "News"}, lobjLinks.Select(Function(f) f.Text).ToArray())
            modMDI.gfrmMDIMain = Nothing
        End Using
    End Sub

End Class
