Imports System.Reflection
Imports System.Windows.Forms
Imports Constants
Imports Xunit

''' <summary>
''' A message from the administrator's screen and the type under which the alert list asks for
''' Admin, the contact details, what a log out leaves for the next user, and the rates that the
''' user settings refuse.
''' </summary>
Public Class MessagesLogOutSettingsTests

    Private Shared Function Invoke(ByVal pobjForm As Object, ByVal pstrMethod As String, ByVal ParamArray parrArguments() As Object) As Object
        Return pobjForm.GetType().GetMethod(pstrMethod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(pobjForm, parrArguments)
    End Function

    <Fact>
    Public Sub AMessageFromTheAdministratorsScreenIsSentAsTheTypeTheAlertListAsksForAdmin()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Message sent|0"), lobjSend As New frmAdminMessages, lobjList As New frmUserAlertMessages
            lobjList.Show()
            lobjList.Controls.Find("cboMessageTypes", True)(0).Text = UserAlertMessageTypes.ADMIN
            lobjSend.Show()
            lobjSend.Controls.Find("txtMessage", True)(0).Text = "Market opens late today"
            Invoke(lobjSend, "btnSend_Click", Nothing, EventArgs.Empty)
            ' Until the answer is handled (the sent text is cleared): the server is not closed under it.
            Dim ldteGiveUp As Date = Now.AddSeconds(5)
            While lobjSend.Controls.Find("txtMessage", True)(0).Text <> "" AndAlso Now < ldteGiveUp
                Application.DoEvents()
            End While
            Assert.Contains(UserAlertMessageBean.f_MessageType & "=" & lobjList.MessageType, lobjRequests.Single)
            Assert.Equal(3, lobjList.MessageType)
        End Using
    End Sub

    ''' <summary>
    ''' An administrator's alert message list offers the sender filter and Recall.
    ''' </summary>
    <Fact>
    Public Sub AnAdministratorsAlertMessageListOffersTheSenderAndRecall()
        LoginTests.LogIn()
        Dim lstrUserType As String = modMDI.gobjUtilityLoginDetails.UserType
        modMDI.gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR
        Try
            Using lobjList As New frmUserAlertMessages
                lobjList.Show()
                Assert.True(lobjList.Controls.Find("btnReCallMsg", True)(0).Visible)
                Assert.True(lobjList.Controls.Find("ctlSendBy", True)(0).Visible)
            End Using
        Finally
            modMDI.gobjUtilityLoginDetails.UserType = lstrUserType
        End Try
    End Sub

    <Fact>
    Public Sub ContactUsShowsTheContactDetailsOfTheSettings()
        Using lobjContact As New frmContactUs
            lobjContact.Show()
            For Each lstrLabel As String In {"Label1", "Label2", "Label5", "Label7"}
                Assert.NotEqual("", lobjContact.Controls(lstrLabel).Text)
            Next
            ' Its first line, bold, is drawn, under Mono too.
            Assert.True(DrawsItsText(CType(lobjContact.Controls("Label1"), Label)))
        End Using
    End Sub

    ''' <summary>
    ''' The alert list cancels its close and only hides, to be shown again: a log out disposes it,
    ''' so that the next user's Open Alert Messages is a new one.
    ''' </summary>
    <Fact>
    Public Sub ALogOutLeavesNoScreenOfTheUserThatOnlyHidOnClose()
        LoginTests.LogIn()
        Using lobjMDI As New frmMDI, lobjList As New frmUserAlertMessages
            modMDI.gfrmMDIMain = lobjMDI
            LoginTests.ShowWithoutLogin(lobjMDI)
            lobjList.MdiParent = lobjMDI
            lobjList.Show()
            lobjList.Close()
            Assert.False(lobjList.IsDisposed)
            ' The session is not told: no server here.
            Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance.LoginDone = False
            lobjMDI.LogOut(LogOutType.LogOutExit, "", False)
            Assert.True(lobjList.IsDisposed)
            Assert.Empty(lobjMDI.MdiChildren)
            modMDI.gfrmMDIMain = Nothing
            modMDI.gblnMDIClosing = False
        End Using
    End Sub

    ''' <summary>
    ''' An interest or a dividend rate above 100 % is refused and not taken; rates within it are.
    ''' </summary>
    <Fact>
    Public Sub TheSettingsRefuseARateAboveAHundredAndTakeOneWithin()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        If modMDI.gobjSQLLiteUserScreenFieldsCon IsNot Nothing Then modMDI.gobjSQLLiteUserScreenFieldsCon.Close()
        modMDI.gobjSQLLiteUserScreenFieldsCon = Nothing
        Using lobjFolder As New RunnerFolder(General.DATABASE_USER_SCREEN_FIELDS & ".db")
            Try
                Assert.True(Utilities.LocalDbUtility.OpenUserSpecificDatabase(modMDI.gobjSQLLiteUserScreenFieldsCon, 7, General.DATABASE_USER_SCREEN_FIELDS, False))
                UserSettings.OpenTable(modMDI.gobjSQLLiteUserScreenFieldsCon, 7)
                modMDI.GetUserSettings()
                Using lobjSettings As New frmUserSettings
                    lobjSettings.Show()
                    modMDI.gintIntrestRate = 9
                    modMDI.gintDividentRate = 0
                    For Each larrRates As String() In {({"150", "0"}), ({"12", "150"}), ({"12", "5"})}
                        lobjSettings.Controls.Find("txtIntrestRate", True)(0).Text = larrRates(0)
                        lobjSettings.Controls.Find("txtDividentRate", True)(0).Text = larrRates(1)
                        AdminTests.MessageOf(Sub() Invoke(lobjSettings, "btnSave_Click", Nothing, EventArgs.Empty))
                        If larrRates(1) <> "5" Then Assert.Equal({9, 0}, {modMDI.gintIntrestRate, modMDI.gintDividentRate})
                    Next
                    Assert.Equal({12, 5}, {modMDI.gintIntrestRate, modMDI.gintDividentRate})
                End Using
            Finally
                If modMDI.gobjUserAlertController IsNot Nothing Then modMDI.gobjUserAlertController.StopBroadcastPump = True
                modMDI.gobjUserAlertController = Nothing
                modMDI.gobjSQLLiteUserScreenFieldsCon.Close()
                modMDI.gobjSQLLiteUserScreenFieldsCon = Nothing
            End Try
        End Using
    End Sub

End Class
