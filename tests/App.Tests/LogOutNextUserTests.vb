Imports System.Windows.Forms
Imports Constants
Imports Xunit

''' <summary>
''' A log out and the next login in the same terminal: nothing of the last user stays on the
''' screen, and the next user reads its own local store.
''' </summary>
Public Class LogOutNextUserTests

    Private Const ORDERS As String = "0||2|3~OEID|Symbol|Status~N|S|S~40|80|80~1|2|3~1|ALPHA|Pending~||"

    ''' <summary>
    ''' User 7 leaves an order book in a tab (it only hides on close), a message, and its layout
    ''' and alerts in use; after its log out the next user, 8, finds no tab and no message, and
    ''' its login reads 8's settings, layout (a book at 10, 10, 900 x 420) and alerts, not 7's.
    ''' </summary>
    <Fact>
    Public Sub TheNextUserFindsNoTabOrMessageOfTheLastAndItsOwnLayoutAndAlerts()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        If modMDI.gobjSQLLiteUserScreenFieldsCon IsNot Nothing Then modMDI.gobjSQLLiteUserScreenFieldsCon.Close()
        modMDI.gobjSQLLiteUserScreenFieldsCon = Nothing
        Dim lobjLogin As Utilities.UtilitiesHelper.UtilityLoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserAlerts.db", General.DATABASE_USER_SCREEN_FIELDS & ".db"), lobjServer As Net.HttpListener = TestServer.Serve(New List(Of String), ORDERS), lobjMDI As New frmMDI
            Try
                ' User 8 saved its layout in an earlier session.
                Dim lobjStore As Finisar.SQLite.SQLiteConnection = Nothing
                UserWindowSettings.OpenTable(lobjStore, 8)
                Dim lobjSave As Finisar.SQLite.SQLiteCommand = lobjStore.CreateCommand
                lobjSave.CommandText = "INSERT INTO UserWindowSettings VALUES ('FRMLISTORDERS', 900, 420, 10, 10); INSERT INTO UserSettings VALUES ('SaveWindowLocationAndState', 'True')"
                lobjSave.ExecuteNonQuery()
                lobjStore.Close()
                ' User 7's session, its store open and its layout and alerts in use.
                UserSettings.OpenTable(modMDI.gobjSQLLiteUserScreenFieldsCon, 7)
                modMDI.gobjUserAlertController = New UserAlertsController()
                GUI.FormDetails.SaveWindowsLocationAndSize = True
                GUI.FormDetails.WindowsLocationAndSize = New Hashtable From {{"FRMLISTORDERS", New GUI.WindowLocationAndSize("FRMLISTORDERS", 300, 200, 700, 300)}}
                modMDI.gfrmMDIMain = lobjMDI
                modMDI.gobjKeyMapController = New KeyMaps.KeyMapController(7, "Trading")
                GUI.cmpForm.FormColumnHash = modMDI.gobjKeyMapController.FormColumnHash
                GetType(Form).GetEvent("Load").RemoveEventHandler(lobjMDI, [Delegate].CreateDelegate(GetType(EventHandler), lobjMDI, "frmMDI_Load"))
                lobjMDI.Show()
                Dim lobjBook As New frmListOrders With {.MdiParent = lobjMDI}
                lobjBook.Show()
                ' Until the book has listed the server's order: no answer comes after the log out.
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                Dim ldteGiveUp As Date = Now.AddSeconds(10)
                While lobjList.GetItemCount = 0 AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                End While
                Dim lobjOrderWindow As New GUI.cmpForm With {.Name = "frmDeptOrderEntryPanel"}
                lobjMDI.AddOwnedForm(lobjOrderWindow)
                lobjOrderWindow.Show()
                lobjMDI.AddMessageToMessageBoard("Order Submitted")
                Dim lobjTabs As TabControl = CType(lobjMDI.Controls.Find("TabMenu", True)(0), TabControl)
                Assert.Equal("Order Book - GLOBAL", lobjTabs.TabPages(0).Text.Trim)
                lobjLogin.LoginDone = False
                lobjMDI.LogOut(LogOutType.LogOutExit, "", False)
                Assert.Equal(0, lobjTabs.TabCount)
                Assert.Equal("", lobjMDI.Controls.Find("txtBroadcast", True)(0).Text)
                ' The next user's login.
                lobjLogin.UserId = 8
                modMDI.GetUserSettings()
                Dim lobjLayout As GUI.WindowLocationAndSize = CType(GUI.FormDetails.WindowsLocationAndSize("FRMLISTORDERS"), GUI.WindowLocationAndSize)
                Assert.Equal(New Drawing.Rectangle(10, 10, 900, 420), New Drawing.Rectangle(lobjLayout.Location, lobjLayout.Size))
                Assert.True(IO.File.Exists(IO.Path.Combine(Application.StartupPath, "8", General.DATABASE_USER_ALERTS & ".db")))
            Finally
                lobjLogin.UserId = 7
                If modMDI.gobjUserAlertController IsNot Nothing Then modMDI.gobjUserAlertController.StopBroadcastPump = True
                modMDI.gobjUserAlertController = Nothing
                modMDI.gobjSQLLiteUserScreenFieldsCon.Close()
                modMDI.gobjSQLLiteUserScreenFieldsCon = Nothing
                GUI.FormDetails.SaveWindowsLocationAndSize = False
                GUI.FormDetails.WindowsLocationAndSize = Nothing
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
                modMDI.gfrmMDIMain = Nothing
                modMDI.gblnMDIClosing = False
            End Try
        End Using
    End Sub

End Class
