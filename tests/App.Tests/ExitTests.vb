Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The terminal's end and its books' close: closing the main window stops the threads that would
''' keep the program alive, and a closed book is hidden and kept, to be shown again.
''' </summary>
Public Class ExitTests

    Private Shared Function ThreadOf(ByVal pobjOwner As Object, ByVal pstrField As String) As Threading.Thread
        Return CType(pobjOwner.GetType.GetField(pstrField, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(pobjOwner), Threading.Thread)
    End Function

    <Fact>
    Public Sub ClosingTheMainWindowStopsTheForegroundThreads()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        Using lobjFolder As New RunnerFolder("UserAlerts.db"), lobjMDI As New frmMDI, lobjNetPosition As New frmListNetPosition
            modMDI.gfrmMDIMain = lobjMDI
            modMDI.gobjUserAlertController = New UserAlertsController()
            lobjNetPosition.Show()
            Dim lobjPump As Threading.Thread = ThreadOf(modMDI.gobjUserAlertController, "mobjBroadcastWinProcThread")
            Dim lobjMTM As Threading.Thread = ThreadOf(lobjNetPosition, "mobjCMPThread")
            Assert.True(lobjPump.IsAlive AndAlso lobjMTM.IsAlive)
            ' The session is not told: no server here.
            Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance.LoginDone = False
            GetType(frmMDI).GetMethod("frmMDI_FormClosing", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, {lobjMDI, New FormClosingEventArgs(CloseReason.UserClosing, False)})
            Assert.True(lobjPump.Join(2000))
            Assert.True(lobjMTM.Join(2000))
            modMDI.gobjUserAlertController = Nothing
            modMDI.gobjUserAlertConnection.Close()
            modMDI.gobjUserAlertConnection = Nothing
            modMDI.gfrmMDIMain = Nothing
            modMDI.gblnMDIClosing = False
        End Using
    End Sub

    ''' <summary>
    ''' A trader's start loads the net position book hidden, and My Home holds another: after the
    ''' lock screen's Exit with Yes (the log out that ends the program, as after Log Out the login's
    ''' Exit does), their MTM threads, foreground threads, have ended with the main window, so the
    ''' program ends.
    ''' </summary>
    <Fact>
    Public Sub ATradersExitStopsTheHiddenNetPositionBooksThread()
        Using lobjFolder As New RunnerFolder("KeyMap1.db", "KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjMDI As New frmMDI
            Try
                MarketWatchMenuTests.WriteMasters("")
                LoginTests.StartAs(lobjMDI, "trader1")
                ' My Home, its net position book alone in the layout, has one too.
                IO.File.WriteAllLines(IO.Path.Combine(Application.StartupPath, "1", "MyHomePageFormsSeq.txt"), {"", "Net Position,,,,"})
                lobjMDI.OpenScreen("frmMasters")
                Dim lobjMTMs As Threading.Thread() = Application.OpenForms.OfType(Of frmListNetPosition).Select(Function(f) ThreadOf(f, "mobjCMPThread")).ToArray()
                Assert.Equal(2, lobjMTMs.Count(Function(t) t.IsAlive))
                lobjMDI.LogOut(LogOutType.OnPasswordCancel, "", False)
                Dim ldteGiveUp As Date = Now.AddSeconds(5)
                While lobjMDI.Visible AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                End While
                Assert.False(lobjMDI.Visible)
                Assert.True(lobjMTMs.All(Function(t) t.Join(2000)))
            Finally
                modMDI.DisConnectSQLLiteMasters()
                modMDI.gfrmMDIMain = Nothing
                modMDI.gblnMDIClosing = False
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
                GUI.cmpForm.FormsHash = Nothing
            End Try
        End Using
    End Sub

    <Theory>
    <InlineData(GetType(frmListTrades))>
    <InlineData(GetType(frmListOrders))>
    Public Sub ClosingABookHidesItAndKeepsIt(ByVal pobjBook As Type)
        LoginTests.LogIn()
        Using lobjMDI As New frmMDI, lobjBook As Form = CType(Activator.CreateInstance(pobjBook), Form)
            ' The close hands the focus on through the main window.
            modMDI.gfrmMDIMain = lobjMDI
            lobjBook.Show()
            lobjBook.Close()
            Assert.False(lobjBook.IsDisposed)
            Assert.False(lobjBook.Visible)
            modMDI.gfrmMDIMain = Nothing
        End Using
    End Sub

End Class
