' Runs the login window: it gathers the user id and passwords, can upload a 2FA image first, posts
' the login to the server and turns the reply into shared login-detail singletons and globals.
' After a good login it opens the local stores, can download the masters and client masters, shows
' dealer certificate expiry notices and hides itself. Load reads the app settings, sizes the form
' for 2FA and broker edition, restores the last user and image, and fills mstrParameterNames,
' which btnLogin_Click pairs index by index with mstrParameterValues, so Load must run before a
' login. Closing is refused until the login is done or the MDI is closing.
Imports System.Configuration
Imports System.Threading
Imports RecordSplitter
Imports CommonDialog
Imports Constants
Imports System.IO
Imports Infrastructure

Partial Public Class frmLogin
    Inherits GUI.cmpForm

#Region "Nested Class(es)"
    ''' <summary>
    ''' Members run 0 to 7 in declaration order.
    ''' </summary>
    Public Enum IndiceInfoSequence As Integer
        Id = 0
        Source
        Segment
        Label
        Name
        DisplayInfo
        Value
        ChangeValue
    End Enum
#End Region

    ''' <summary>
    ''' Has the same signature as LoginStatus, so BeginInvoke can call it again on the form's UI
    ''' thread.
    ''' </summary>
    Private Delegate Sub del_LoginStatus()

    ' Shows the login status on the MDI progress bar.
    Private Sub LoginStatus()

        ' Off the UI thread it queues itself with BeginInvoke and returns at once. On the UI
        ' thread it runs the whole animation synchronously before returning.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New del_LoginStatus(AddressOf LoginStatus))
        Else
            ' With no owner nothing happens. An owner is cast to frmMDI, so it must be that form.
            If Not Me.Owner Is Nothing Then
                gfrmMDIMain.LoginStarted = True
                With CType(Me.Owner, frmMDI).prgbarLoginStatus
                    .Step = 1
                    .Maximum = 100
                    ' From 0 the bar takes 100 steps of 1, with 10 ms of sleep after each, so the
                    ' calling thread spends about one second here. The bar then goes back to 0.
                    Do While True
                        .PerformStep()
                        Thread.Sleep(10)
                        ' PerformStep stops at Maximum, so this test is eventually met and the
                        ' loop exits.
                        If .Value = .Maximum Then
                            .Value = 0
                            Invalidate()
                            Exit Do
                        End If
                    Loop
                End With
            End If
        End If

    End Sub

#Region "CONSTANTS AND MEMBER(S)"
    ''' <summary>
    ''' These are the field positions 0 to 17 in the login data record, and ApplyLoginDetails
    ''' indexes lstrFields by them. Reordering or inserting members changes which field each
    ''' property receives. A record with fewer than 18 fields fails on the higher indices.
    ''' </summary>
    Public Enum LOGIN_DETAILS_RECD As Integer
        UserId
        LoginKeyValue
        UserFirstName
        UserLastName
        UserBackOfficeId
        UserType
        AllowDownload
        ZALROROAll
        ZALROROSelf
        Speculative
        ProOrders
        BrokerId
        InstitutionalOrders
        DownloadScripts
        TransactionPassword
        MTMADMIN
        CategoryExchgMkt
        DealerCertExpiry
    End Enum

#End Region


    ''' <summary>
    ''' gblnMDIClosing is tested first. The exit paths set it before LogOut, so AndAlso never reads
    ''' gobjUtilityLoginDetails after OpenChangePasswordDialog has set it to Nothing.
    ''' </summary>
    Private Sub frmLogin_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        If Not gblnMDIClosing AndAlso Not gobjUtilityLoginDetails.LoginDone Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Uploads gstr2FAFileName with the user id under "PreIndex" and returns True only when field
    ''' (0,0) of the answer is the success flag. Otherwise it shows the server's text from field
    ''' (0,1).
    ''' </summary>
    Private Function SendFileForAuthentication() As Boolean
        Dim blnRetVal As Boolean
        If gstr2FAFileName.Trim.Length > 0 AndAlso File.Exists(gstr2FAFileName) Then
            ' (2) declares slots 0 to 2. Only slot 0 is filled and the others stay Nothing.
            Dim lstrVariables(2) As String
            Dim lstrVariablesValues(2) As String
            Dim lstrFileRelativePath As String
            Dim lstrFileOnServer As String = ""
            lstrVariables(0) = "USNAME"
            lstrVariablesValues(0) = txtUserId.Text
            lstrFileRelativePath = gstr2FAFileName
            lstrFileOnServer = PostImageToServer("PreIndex", lstrVariables, lstrVariablesValues, lstrFileRelativePath, False)
            Dim lobjRecordHelper As New RecordHelper(lstrFileOnServer)
            If lobjRecordHelper.getField(0, 0) = General.SUCCESS_FLAG Then
                blnRetVal = True
            Else
                blnRetVal = False
                MyMessage.Show(lobjRecordHelper.getField(0, 1), "", "", CommonDialog.CustomDialogIcons.Information)
            End If
            Return blnRetVal
        Else
            MyMessage.Show("Please Select the Authentication Image.", "", "", CommonDialog.CustomDialogIcons.Information)
            Return False
        End If
    End Function

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim appSettingsReader As New System.Configuration.AppSettingsReader()

        Dim mdiObj As frmMDI = CType(Me.Owner, frmMDI)
        ' The splash is owned by the MDI and stays up until btnLogin_Click closes it after a good
        ' login.
        BOWSplashScreen.Owner = mdiObj
        BOWSplashScreen.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        BOWSplashScreen.ShowInTaskbar = False
        BOWSplashScreen.Show()

        Dim numberString As String = Nothing
        Dim email As String = ""
        ' One Try covers all five keys, so the first missing or unconvertible key skips the rest.
        ' For example, a missing ContactUsTelephone leaves numberString Nothing and email empty.
        Try
            Me.sbpreleasedt.Text = CType(appSettingsReader.GetValue("ReleaseDate", GetType(String)), String)
            gblnEnable2FA = CType(appSettingsReader.GetValue("MarketWatch", GetType(Boolean)), Boolean)
            numberString = CType(appSettingsReader.GetValue("ContactUsTelephone", GetType(String)), String)
            email = CType(appSettingsReader.GetValue("ContactUsEmail", GetType(String)), String)
            gstrCustomizeImagedownloadPath = CType(appSettingsReader.GetValue("CustomizeImagedownloadPath", GetType(String)), String)
        Catch ex As Exception

        End Try

        Try
            Dim lblnEnable2FA_OTP_GA As Boolean = CType(appSettingsReader.GetValue("Enable2FA_OTP_GA", GetType(Boolean)), Boolean)
            If lblnEnable2FA_OTP_GA Then
                gblnEnable2FA_OTP_GA = True
            Else
                gblnEnable2FA_OTP_GA = False
            End If
        Catch ex As Exception
            ' When the key is absent, it is written as "True" into the exe's config and the
            ' section is refreshed, so later runs find it. Any other failure leaves the flag at
            ' its earlier value.
            If ex.Message.Contains("The key 'Enable2FA_OTP_GA' does not exist in the appSettings configuration section.") Then
                Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                config.AppSettings.Settings.Add("Enable2FA_OTP_GA", "True")
                config.Save(ConfigurationSaveMode.Modified, True)
                ConfigurationManager.RefreshSection("appSettings")
                gblnEnable2FA_OTP_GA = True
            End If
        End Try

        ' OTP/GA mode switches image 2FA off. This result decides pnl2FA's visibility and the form
        ' heights below.
        If gblnEnable2FA_OTP_GA Then
            gblnEnable2FA = False
        End If
        ' The telephone alone decides whether anything shows. The email goes on a second line, and
        ' the leading spaces indent it under the number.
        If Not String.IsNullOrEmpty(numberString) Then
            If Not String.IsNullOrEmpty(email) Then
                CType(lblContectUs, Label).Text = "Contact Us : " + numberString + Chr(13) + Chr(10) + "                    " + email
            Else
                CType(lblContectUs, Label).Text = "Contact Us : " + numberString
            End If
        Else
            CType(lblContectUs, Label).Text = ""
        End If

        'special settings
        GetProductInfo()
        ' This test is case-sensitive, while GetProductInfo compares the title in upper case.
        If GUI.Constants.MY_TITLE.Contains("BOLTPlusOnWeb") OrElse GUI.Constants.MY_TITLE.Contains("BOW") Then
            Me.lblOnWeb.Visible = True
        Else
            Me.lblOnWeb.Visible = False
        End If

        If gblnIS_USE Then
            Me.pnlTransactionPassword.Visible = False
        End If
        If Not gblnEnable2FA Then
            Me.pnl2FA.Visible = False
        End If

        lblDescription.BackColor = Me.BackColor
        SetBold()
        btnSave.Visible = False
        ' Index i here names value i in btnLogin_Click, and indices 5 to 13 are the masters'
        ' sequence ids. Adding a parameter needs a matching slot in both arrays.
        mstrParameterNames(0) = UserBean.f_BackOfficeId
        mstrParameterNames(1) = UserBean.f_LoginId
        mstrParameterNames(2) = UserBean.f_Password
        mstrParameterNames(3) = UserBean.f_TransactionPassword
        mstrParameterNames(4) = General.VERSION
        mstrParameterNames(5) = "SecuritiesMaxSequenceId"
        mstrParameterNames(6) = "NSEContractsMaxSequenceId"
        mstrParameterNames(7) = "NcdexContractsMaxSequenceId"
        mstrParameterNames(8) = "NMCEContractsMaxSequenceId"
        mstrParameterNames(9) = "MCXContractsMaxSequenceId"
        mstrParameterNames(10) = "ZALVITROContractsMaxSequenceId"
        mstrParameterNames(11) = "ZALVITROCurrencyContractsMaxSequenceId"
        mstrParameterNames(12) = "NSECurrencyContractsMaxSequenceId"
        mstrParameterNames(13) = "GBOTContractsMaxSequenceId"
        mstrParameterNames(14) = "enable2FA"
        chkbscriptmaster.Checked = True

        Try
            ' In the broker edition, Load neither resizes the form nor hides the broker panel. The
            ' 2FA height 420 and the plain 360/285 match the sizes tabMain_SelectedIndexChanged
            ' uses for the login tab.
            If Not gblnMultipleBrokerEdition Then
                Me.pnlBrokerId.Visible = False
                If gblnEnable2FA Then
                    Me.Height = 420
                    ' Shows Select.png from the startup folder until an image is chosen or
                    ' restored.
                    Me.picAuthenticationImage.ImageLocation = Application.StartupPath + "\Select.png"
                Else
                    Me.Height = 360
                    Me.tabMain.Height = 285
                End If
            End If
            ' A saved id ticks chkRetain, whose CheckedChanged handler also sets
            ' gblnRetainLastLoginInfo.
            txtUserId.Text = getLastLoggedConfiguration(LastLoggedInConfig.LoginId)
            txtUserId.Select()
            txtUserId.Focus()

            If txtUserId.Text.Trim.Length > 0 Then
                chkRetain.Checked = True
                gblnRetainLastLoginInfo = True
                Dim lstrfilepath As String = getLastLoggedConfiguration(LastLoggedInConfig.FilePath)
                ' A saved image path is used only if the file still exists. Setting
                ' gstr2FAFileName lets SendFileForAuthentication upload it without a new
                ' selection.
                If lstrfilepath.Trim.Length > 0 AndAlso File.Exists(lstrfilepath) Then
                    Me.picAuthenticationImage.ImageLocation = lstrfilepath
                    gstr2FAFileName = lstrfilepath
                End If
            End If
            Me.Invalidate()
            Me.lblContectUs.Font = New Font("Verdana", 8, FontStyle.Bold)
        Catch ex As Exception

        End Try

        Me.ResumeLayout()
        ' DoEvents lets pending messages, painting included, run before Load returns.
        System.Windows.Forms.Application.DoEvents()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Abort logs the whole application out. gblnMDIClosing is set so the Closing handler no longer
    ''' cancels. Any other dialog result shows the download strip again and returns True.
    ''' </summary>
    Private Function OpenChangePasswordDialog(Optional ByVal pblnForcePasswordChange As Boolean = True) As Boolean
        Dim lxrRet As System.Windows.Forms.DialogResult
        lxrRet = ShowPasswordDialog(pblnForcePasswordChange)
        If lxrRet = Windows.Forms.DialogResult.Abort Then
            Me.Invalidate()
            gobjUtilityLoginDetails = Nothing
            gblnMDIClosing = True
            gfrmMDIMain.LogOut(1, "", False)
            Return False
        Else
            CType(Me.Owner, frmMDI).stsDownloadcontracts.Visible = True
            Return True
        End If
    End Function

    Private Function ShowPasswordDialog(Optional ByVal pblnForcePasswordChange As Boolean = True) As System.Windows.Forms.DialogResult
        ' Created once and reused on later calls, with IsOpenAsDialog reset on every call.
        If mobjFrmChangePwd Is Nothing Then mobjFrmChangePwd = New frmChangePwd()
        mobjFrmChangePwd.IsOpenAsDialog = pblnForcePasswordChange
        Dim lxrRet As System.Windows.Forms.DialogResult
        ' The strip stays hidden while the dialog is open. OpenChangePasswordDialog shows it again
        ' unless the result is Abort.
        CType(Me.Owner, frmMDI).stsDownloadcontracts.Visible = False
        lxrRet = mobjFrmChangePwd.ShowDialog()
        Return lxrRet
    End Function

    Private Sub SetBold()
        Me.lblBrokerId.Font = New Font(MyBase.Font, FontStyle.Bold)
        Me.lblUserId.Font = New Font(MyBase.Font, FontStyle.Bold)
        Me.lblPassword.Font = New Font(MyBase.Font, FontStyle.Bold)
        Me.lblTransPassword.Font = New Font(MyBase.Font, FontStyle.Bold)
        Me.lblDeclaration.Font = New Font(MyBase.Font, FontStyle.Bold)
    End Sub

    Public Shared Sub DownloadStausHandler(ByVal pblnDownLoadStaus As Boolean)
        gblnDownloadStatus = pblnDownLoadStaus
    End Sub

    ''' <summary>
    ''' Refreshes an open net-position window with the new ZALRORO flag. Errors are ignored.
    ''' </summary>
    Public Shared Sub HandleZALROROFlag(ByVal pblnZALROROFlag As Boolean)
        ' The global is set before the refresh, so the net-position window lists with the new
        ' flag. Errors during the refresh leave the flag set.
        gblnZALROROSelf = pblnZALROROFlag
        Dim frm As frmListNetPosition
        Try
            If gfrmPopupWinColl IsNot Nothing Then
                If gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
                    frm = CType(gfrmPopupWinColl("frmListNetPosition"), frmListNetPosition)
                    If Not frm Is Nothing Then
                        frm.ListNetPositions(True, True, True, "", "", "", Nothing, "")
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#Region "Handles"
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' btnSave is visible only while the settings tab is selected.
        ctlConnectionSetting.SaveConnectionSettings()
    End Sub

    ''' <summary>
    ''' Each tab has its own window size and AcceptButton, so Enter triggers that tab's button:
    ''' settings 496x565 with Save, login 435x420 or 435x360 with Login, and any other tab 380x230
    ''' with Fetch.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        If tabMain.SelectedTab Is tabSettings Then
            Me.Size = New System.Drawing.Size(496, 565)
            Me.tabMain.Height = 500
            Me.tabSettings.Height = 500

            ctlConnectionSetting.Height = 500

            btnSave.Location = New Point(392, 501)
            Me.AcceptButton = btnSave
            btnSave.Visible = True
        ElseIf tabMain.SelectedTab Is tabLogin Then
            If gblnEnable2FA Then
                Me.Size = New System.Drawing.Size(435, 420)
                Me.tabMain.Height = 370
            Else
                Me.Size = New System.Drawing.Size(435, 360)
                Me.tabMain.Height = 285
            End If
            btnSave.Visible = False
            Me.AcceptButton = btnLogin
        Else
            Me.Size = New System.Drawing.Size(380, 230)
            Me.tabMain.Height = 160
            Me.AcceptButton = Me.btnFetch
            Me.lblPasswordSend.Visible = False
            btnSave.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Handles btnExit1 and btnexit3. The flag is set before LogOut so the Closing handler lets the
    ''' form close.
    ''' </summary>
    Private Sub btnExit2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit1.Click, btnexit3.Click
        gblnMDIClosing = True
        gfrmMDIMain.LogOut(1, "", False)
    End Sub

    ''' <summary>
    ''' The answer is read as "status|message~email". For example, "0|Sent~ab@host" gives the masked
    ''' text "aXXXXX@host" and the message "Sent aXXXXX@host" with the information icon. Status "1"
    ''' shows the same text with the error icon.
    ''' </summary>
    Private Sub btnFetch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFetch.Click
        Dim lstrVariables() As String = New String(2) {}
        Dim lstrVariablesValue() As String = New String(2) {}
        Dim lstrPassWordSend() As String
        Dim lstrEmailID() As String
        Dim lstrEmailIdLast() As String
        Dim lstrEmailIDString As String = ""
        Dim lintLoginLength As Integer
        Dim lstrLastChar As String
        Dim lstrResponse As String
        If txtFPBackOfficeId.Text = "" Then
            MyMessage.Show("Please Enter Your LoginID. ", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        Else
            lstrVariables(0) = UserConstants.PARAMLoginID
            lstrVariablesValue(0) = txtFPBackOfficeId.Text
            lstrResponse = GetDataFromServer(UserConstants.SERVLET_ForgotPassword, lstrVariables, lstrVariablesValue, False, Nothing, False, "")
            lintLoginLength = lstrResponse.Length
            ' An answer ending in "~" carries no email, so masking is skipped and only the message
            ' is shown.
            lstrLastChar = lstrResponse.Substring(lintLoginLength - 1)
            lstrPassWordSend = lstrResponse.Split("|"c)
            lstrEmailID = lstrPassWordSend(1).Split("~"c)
            ' An email without "@" makes the masking throw. The error is swallowed and the message
            ' shows without an address.
            Try
                If lstrEmailID.Length >= 2 AndAlso lstrLastChar <> "~" Then
                    lstrEmailIdLast = lstrEmailID(1).Split("@"c)
                    lstrEmailIDString = lstrEmailID(1).Substring(0, 1) + "XXXXX@" + lstrEmailIdLast(1)
                End If
            Catch ex As Exception
            End Try
            ' Fetch is disabled for 60000 ms, one minute. A timer is made only when none is
            ' pending, so repeated clicks cannot stack timers.
            If mobjTimer Is Nothing Then
                Me.btnFetch.Enabled = False
                mobjTimer = New System.Windows.Forms.Timer
                mobjTimer.Interval = 60000
                mobjTimer.Start()
                AddHandler mobjTimer.Tick, AddressOf Me.EnableFetch
            End If
            If lstrPassWordSend(0) = "1" Then
                MyMessage.Show(lstrEmailID(0) + " " + lstrEmailIDString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
                Cursor = Windows.Forms.Cursors.Default
            Else
                MyMessage.Show(lstrEmailID(0) + " " + lstrEmailIDString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                Cursor = Windows.Forms.Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing mobjTimer lets the next btnFetch_Click start a fresh one-minute wait.
    ''' </summary>
    Private Sub EnableFetch(ByVal sender As Object, ByVal e As EventArgs)
        Me.btnFetch.Enabled = True
        mobjTimer.Stop()
        mobjTimer.Dispose()
        mobjTimer = Nothing
    End Sub

    Private Sub btnSelectImage_LinkClicked(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectImage.Click
        gstr2FAFileName = ""
        ' The saved value is a full file path. Its name part goes into FileName, so the dialog
        ' preselects the last image.
        Me.Open2FAFileDialog.InitialDirectory = getLastLoggedConfiguration(LastLoggedInConfig.FilePath)
        If Me.Open2FAFileDialog.InitialDirectory.Trim.Length > 0 Then
            Me.Open2FAFileDialog.FileName = Path.GetFileName(Me.Open2FAFileDialog.InitialDirectory)
        End If
        Me.Open2FAFileDialog.CheckFileExists = True
        Me.Open2FAFileDialog.ShowDialog()
        gstr2FAFileName = Me.Open2FAFileDialog.FileName

        If Not String.IsNullOrWhiteSpace(gstr2FAFileName) AndAlso File.Exists(gstr2FAFileName) Then
            Dim lbytFileByte As Byte() = IO.File.ReadAllBytes(gstr2FAFileName)

            ' The whole file is read just to measure it. The limit is 4096 bytes, and a larger
            ' file leaves the picture unchanged.
            If lbytFileByte.Length <= 4096 Then
                Me.picAuthenticationImage.ImageLocation = gstr2FAFileName

            Else
                MyMessage.Show(" You Can Not Exceed The Maximum File Size Limit Of 4kb ", " File Too Large ", "", CommonDialog.CustomDialogIcons.Information)
            End If
        End If

    End Sub

    Private Sub lLGetAuthImageForUser_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lLGetAuthImageForUser.LinkClicked
        Dim lstrResponse As String = ""

        Dim lstrVariables(2) As String
        Dim lstrVariablesValues(2) As String
        lstrVariables(0) = "USLOGINID"
        lstrVariablesValues(0) = txtUserId.Text
        ' getUserKeyMap is asked with the user id. Success means the server mailed the image,
        ' otherwise field (0,1) holds its reason.
        lstrResponse = GetDataFromServer("getUserKeyMap", lstrVariables, lstrVariablesValues, False, Nothing, False, "")
        Dim lobjRecordHelper As New RecordHelper(lstrResponse)

        If lobjRecordHelper.getField(0, 0) = General.SUCCESS_FLAG Then
            MyMessage.Show("We have sent the Authentication Image to your Registered E-Mail ID.", "", "", CommonDialog.CustomDialogIcons.Information)
        Else
            MyMessage.Show(lobjRecordHelper.getField(0, 1), "", "", CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub

    Private Sub chkRetain_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkRetain.CheckedChanged
        gblnRetainLastLoginInfo = chkRetain.Checked
    End Sub

    ''' <summary>
    ''' One handler serves all three boxes and re-evaluates every group whatever the sender, so each
    ''' group always follows its own box.
    ''' </summary>
    Private Sub ckbEQMulticast_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ckbEQMulticast.CheckedChanged, ckbDerivativeMulticast.CheckedChanged, ckbCurrencyMulticast.CheckedChanged
        If ckbEQMulticast.Checked Then
            grpEQSettings.Enabled = True
        Else
            grpEQSettings.Enabled = False
        End If
        If ckbDerivativeMulticast.Checked Then
            grpDerMutlicastSettings.Enabled = True
        Else
            grpDerMutlicastSettings.Enabled = False
        End If
        If ckbCurrencyMulticast.Checked Then
            grpCurrMulticastSettings.Enabled = True
        Else
            grpCurrMulticastSettings.Enabled = False
        End If

    End Sub

    Public Function IsValidIPAddress(ByVal strIPAddress As String) As Boolean
        Dim Retval As Boolean
        Dim iCount As Long, ilCount As Long
        Dim IpSplit
        On Error GoTo ErrHandler
        IpSplit = Split(strIPAddress, ".")
        If IsArray(IpSplit) Then
            For iCount = LBound(IpSplit) To UBound(IpSplit)
                ilCount = ilCount + 1
                IpSplit(iCount) = CByte(IpSplit(iCount))
            Next
            Retval = (ilCount = 4)
        End If
' Reached both after an error and when the loop finishes normally. Either way, Retval becomes the
' result.
ErrHandler:
        IsValidIPAddress = Retval
    End Function

    ''' <summary>
    ''' With NowModel off, Is_BOB chooses between two products. With it on, the title is matched in
    ''' upper case. A title matching neither leaves ProductInfoApplication unchanged.
    ''' </summary>
    Private Sub GetProductInfo()
        Dim appSettingsReader As New System.Configuration.AppSettingsReader()
        If Not CType(appSettingsReader.GetValue("NowModel", GetType(Boolean)), Boolean) Then
            If CType(appSettingsReader.GetValue("Is_BOB", GetType(Boolean)), Boolean) Then
                ProductInfoApplication = General.ProductInfo.BOB
            Else
                ProductInfoApplication = General.ProductInfo.BOLT
            End If
        Else
            If GUI.Constants.MY_TITLE.ToUpper.Contains("BOLTPlusOnWeb".ToUpper) OrElse GUI.Constants.MY_TITLE.ToUpper.Contains("BOW".ToUpper) Then
                ProductInfoApplication = General.ProductInfo.BOW
            ElseIf GUI.Constants.MY_TITLE.ToUpper.Contains("BOLTPlus".ToUpper) Then
                ProductInfoApplication = General.ProductInfo.BOL
            End If
        End If

    End Sub

    Private Sub CheckAndDownloadImage(ByVal lstrImageName As String)
        Try
            ' The name gets the primary screen size, e.g. "x" on a 1920x1080 screen becomes
            ' "x_1920_1080.gif".
            lstrImageName = lstrImageName & "_" & System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width & "_" & System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height & ".gif"
            Dim lblnDownloadStatus As Boolean
            ' Downloads only when that file is absent from the startup folder and a download path
            ' was configured in Load.
            If Not IO.File.Exists(Application.StartupPath + "\\" + lstrImageName) AndAlso Not String.IsNullOrEmpty(gstrCustomizeImagedownloadPath) Then
                lblnDownloadStatus = Downloads.clsFTP.DownloadAnyFileTypeViaHTTP(lstrImageName, gstrCustomizeImagedownloadPath, gobjUtilityConnParameters.PROXYUSER, gobjUtilityConnParameters.PROXYPASSWORD)
            End If
            ' A successful download is copied to the logo name for the same screen size. Any error
            ' in the whole process is swallowed.
            If lblnDownloadStatus Then
                ReNameDownloadedFile(lstrImageName)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ReNameDownloadedFile(ByVal lstrImageName As String)
        If IO.File.Exists(Application.StartupPath + "\\" + lstrImageName) Then
            ' File.Copy without overwrite throws when the target exists, so any old logo is
            ' deleted first.
            If IO.File.Exists(Application.StartupPath & "\\logo_" & System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width & "_" & System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height & ".gif") Then
                IO.File.Delete(Application.StartupPath & "\\logo_" & System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width & "_" & System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height & ".gif")
            End If
            IO.File.Copy(Application.StartupPath + "\\" + lstrImageName, "logo_" & System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width & "_" & System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height & ".gif")
        End If
    End Sub

    Private Sub ShowDealerCertExpiryMessage()
        ' gstrDealCerExp comes from ApplyLoginDetails. Its comma-separated entries are
        ' "exchange^market^text^days", and entries with fewer than four parts are skipped.
        If gstrDealCerExp IsNot Nothing Then
            Dim larrDealerCertInfo() As String = gstrDealCerExp.Split(","c)
            For lindex As Integer = 0 To larrDealerCertInfo.Length - 1
                Dim larrValue() As String = larrDealerCertInfo(lindex).Split("^"c)
                If larrValue.Length > 3 Then
                    Dim llngExchange As String = larrValue(0)
                    Dim llngMarket As String = larrValue(1)
                    Dim lstrExp As String = larrValue(2)
                    Dim lstrDays As String = larrValue(3)
                    ' These names come from gobjUtilityEMS, so ApplyLoginDetails and its
                    ' InitializeEMS call must have run first.
                    Dim lstrExchange As String = gobjUtilityEMS.GetExchangeString(llngExchange)
                    Dim lstrMarket As String = gobjUtilityEMS.GetMarketString(llngMarket)
                    Dim lstrMessage As String
                    ' At "0" days, text containing "Expired" gives "has Expired." and anything
                    ' else gives "will expire today.". Otherwise the server's text is used with
                    ' the count, e.g. "1^2^expires in^5" ends "expires in 5 day(s).".
                    If lstrDays = "0" Then
                        If lstrExp.Contains("Expired") Then
                            lstrExp = "has Expired"
                            lstrMessage = "Dealer Certificate for " + lstrExchange + " " + lstrMarket + " " + lstrExp + "."
                        Else
                            lstrExp = "will expire"
                            lstrMessage = "Dealer Certificate for " + lstrExchange + " " + lstrMarket + " " + lstrExp + " today."
                        End If

                    Else
                        lstrMessage = "Dealer Certificate for " + lstrExchange + " " + lstrMarket + " " + lstrExp + " " + lstrDays + " " + "day(s)."
                    End If

                    ' Each entry shows its own modal box, one after another.
                    MessageBox_Show(Me, lstrMessage, "Dealer Certificate Expiry", Me.Text, MessageBoxIcon.Information)
                End If
            Next
        End If
    End Sub

    Private Sub HideLoginForm()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The masters download of the connection settings. The masters database is closed while the
    ''' download replaces it and connected again once the dialog closes.
    ''' </summary>
    Private Sub DownloadMasters()
        ' The proxy values come from gobjUtilityConnParameters, which ApplyLoginDetails assigns,
        ' so this is used only after a good login.
        Dim lobjDownloader As New Downloads.Downloader
        lobjDownloader.SetDownloadParameters(gstrFtpMastersFileName, gstrFtpScreensFileName, gstrFtpServer, gstrFtpPath, gstrFtpUserName, gstrFtpPassword, _
            gstrHttpScriptFileLocation, gobjUtilityConnParameters.PROXYPASSWORD, gobjUtilityConnParameters.PROXYUSER)
        DisConnectSQLLiteMasters()
        lobjDownloader.DownloadScripts(gobjGetDataForStocks)
        ConnectToSQLLiteMasters()
    End Sub

    ''' <summary>
    ''' The client master download (the users of the user's Users.txt), as the Download Client
    ''' Masters menu item opens it.
    ''' </summary>
    Private Sub DownloadClientMasters()
        ' The users are written into the user's folder, which the user's first login has not made yet.
        IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, CStr(gobjUtilityLoginDetails.UserId)))
        ' Using disposes the form once its modal dialog closes.
        Using lobjDownload As New frmDownloadClientMaster
            lobjDownload.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Posts the login id, passwords, version and the masters' sequence ids to the server. A
    ''' failed answer shows the server's message and leaves the form open; a good one fills the
    ''' login details, asks for a new password when the server wants one, and hides the form.
    ''' </summary>
    Private Sub btnLogin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLogin.Click
        ' The user id is trimmed before the empty test but the password is not. A password of
        ' spaces therefore passes and is sent as typed.
        If txtUserId.Text.Trim.Length = 0 OrElse txtPassword.Text.Length = 0 Then
            MyMessage.Show("Please Enter Login Id and Password.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        ' The image upload comes before the login request. If it fails, the click ends with the
        ' button still enabled.
        If gblnEnable2FA AndAlso Not SendFileForAuthentication() Then Exit Sub

        btnLogin.Enabled = False
        Cursor = Windows.Forms.Cursors.WaitCursor
        ' Called on the UI thread, so the progress animation finishes before the request is sent.
        LoginStatus()
        mstrParameterValues(0) = txtBrokerId.Text.Trim
        mstrParameterValues(1) = txtUserId.Text.Trim
        mstrParameterValues(2) = txtPassword.Text
        mstrParameterValues(3) = txtTranPassword.Text
        mstrParameterValues(4) = Application.ProductVersion
        ' Every masters' sequence id is sent as "0".
        For lintIndex As Integer = 5 To 13
            mstrParameterValues(lintIndex) = "0"
        Next
        ' CStr of a Boolean gives "True" or "False".
        mstrParameterValues(14) = CStr(gblnEnable2FA)

        ' ApplyLoginDetails returns "" only after a good login. Any other text is the message to
        ' show.
        Dim lstrMessage As String = ApplyLoginDetails(New RecordHelper(GetDataFromServer(URL_LOGIN, mstrParameterNames, mstrParameterValues)))
        Cursor = Windows.Forms.Cursors.Default
        btnLogin.Enabled = True
        If lstrMessage.Length > 0 Then
            MyMessage.Show(lstrMessage, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            ' The user id is kept, so only the password has to be typed again.
            txtPassword.Text = ""
            txtPassword.Focus()
            Exit Sub
        End If

        ' A ZALRORO user's stores are on the local SQL Server Express: its connections open, and the
        ' scrips are read again with its masters.
        If gblnZALROROSelf OrElse gblnZALROROAll Then OpenSQLExpressConnections() : ConnectToSQLLiteMasters()
        gobjUtilityLoginDetails.UserLoginId = txtUserId.Text.Trim
        ' The lock screen (frmLockTerminal) unlocks with this password.
        gstrPassword = txtPassword.Text.Trim
        ' Runs after UserLoginId is set and after a failed login has already returned.
        saveLastLoggedUser()
        ' The Script Master box fetches the masters afresh after the login.
        If chkbscriptmaster.Checked Then DownloadMasters()
        If CmpCheckboxClientmasterfull.Checked Then DownloadClientMasters()
        ShowDealerCertExpiryMessage()
        ' The splash that the form's Load shows behind it ends with the login.
        BOWSplashScreen.Close()
        ' The form is hidden, not closed, so this instance stays alive.
        HideLoginForm()
    End Sub

    ''' <summary>
    ''' Reads the login answer: record 0 holds the status and the message, the data record the
    ''' LOGIN_DETAILS_RECD fields in enum order. Returns "" after a good login, else the message.
    ''' </summary>
    Public Shared Function ApplyLoginDetails(ByVal pobjRecordHelper As RecordHelper) As String
        ' Needs the success flag and at least six records, indices 0 to 5. For example, five
        ' records give 5 <= 5, so the message path is taken.
        If pobjRecordHelper.getField(0, 0) <> General.SUCCESS_FLAG OrElse pobjRecordHelper.numberOfRecords() <= LOGIN_DATA_RECORD Then
            Dim lstrMessage As String = pobjRecordHelper.getField(0, 1)
            ' An empty or missing server message is replaced, so the caller always gets non-empty
            ' text on failure.
            If String.IsNullOrEmpty(lstrMessage) Then lstrMessage = "Unable to connect to the server."
            Return lstrMessage
        End If
        Dim lstrFields() As String = pobjRecordHelper.getRecord(LOGIN_DATA_RECORD)
        gobjUtilityLoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        gobjUtilityConnParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance
        With gobjUtilityLoginDetails
            ' A non-numeric id makes CInt raise out of this function, so LoginDone stays False.
            .UserId = CInt(lstrFields(LOGIN_DETAILS_RECD.UserId))
            ' LoginKey and LoginKeyValue both take the same field.
            .LoginKey = lstrFields(LOGIN_DETAILS_RECD.LoginKeyValue)
            .LoginKeyValue = lstrFields(LOGIN_DETAILS_RECD.LoginKeyValue)
            .UserBackOfficeId = lstrFields(LOGIN_DETAILS_RECD.UserBackOfficeId)
            .UserType = lstrFields(LOGIN_DETAILS_RECD.UserType)
            .MTMAdmin = lstrFields(LOGIN_DETAILS_RECD.MTMADMIN)
            ' Only the exact text "1" counts as True. The same rule applies to the flags further
            ' down.
            .InstitutionalClient = lstrFields(LOGIN_DETAILS_RECD.InstitutionalOrders) = "1"
        End With
        ' The connection parameters get the same user id and login key as the login details.
        gobjUtilityConnParameters.UserId = gobjUtilityLoginDetails.UserId
        gobjUtilityConnParameters.LoginKeyName = "LoginKey"
        gobjUtilityConnParameters.LoginKeyValue = gobjUtilityLoginDetails.LoginKeyValue
        gobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        ' The same three singletons are handed to the business logic, the search forms, the
        ' ZALRORO globals and LocalDb. A module that needs them after login must be assigned here.
        gobjBusinessLogic.LoginDetails = gobjUtilityLoginDetails
        gobjBusinessLogic.ConnectionParameters = gobjUtilityConnParameters
        gobjBusinessLogic.EMS = gobjUtilityEMS
        Search.frmSearchContracts.BusinessLogic = gobjBusinessLogic
        Search.frmMarketStatistics.BusinessLogic = gobjBusinessLogic
        ZALRORO.PoplulateGlobal.LoginDetails = gobjUtilityLoginDetails
        ZALRORO.PoplulateGlobal.ConnectionParameters = gobjUtilityConnParameters
        ZALRORO.PoplulateGlobal.Ems = gobjUtilityEMS
        LocalDb.ScreenSQL.UtilityEMS = gobjUtilityEMS
        gblnZALROROAll = lstrFields(LOGIN_DETAILS_RECD.ZALROROAll) = "1"
        gblnZALROROSelf = lstrFields(LOGIN_DETAILS_RECD.ZALROROSelf) = "1"
        gblnSpeculative = lstrFields(LOGIN_DETAILS_RECD.Speculative) = "1"
        gblnProOrders = lstrFields(LOGIN_DETAILS_RECD.ProOrders) = "1"
        gblnInstitutionalOrders = gobjUtilityLoginDetails.InstitutionalClient
        BROKER_ID = lstrFields(LOGIN_DETAILS_RECD.BrokerId)
        gstrCatExMkt = lstrFields(LOGIN_DETAILS_RECD.CategoryExchgMkt)
        ' InitializeEMS must run before ShowDealerCertExpiryMessage, which looks up exchange and
        ' market names.
        InitializeEMS(gstrCatExMkt)
        gstrDealCerExp = lstrFields(LOGIN_DETAILS_RECD.DealerCertExpiry)
        ' The scrips of the session's exchanges come from the masters database.
        ConnectToSQLLiteMasters()
        ' Set last, so the Closing handler allows closing only after every field above has been
        ' applied.
        gobjUtilityLoginDetails.LoginDone = True
        Return ""
    End Function

    ''' <summary>
    ''' gstrCatExMkt holds comma-separated entries of "category^exchange^market^segment" ids, the
    ''' combinations the user trades; each id marks its own position in the EMS tables.
    ''' </summary>
    Private Shared Sub InitializeEMS(ByVal pstrCatExMkt As String)
        ' Ids are used directly as array indices, so an exchange id must be below
        ' EXCHANGES.Length, and likewise for markets and segments. The category index runs from 0
        ' to CTGRY_COMMODITIES_VALUE.
        Dim lintExchanges(gobjUtilityEMS.EXCHANGES.Length - 1) As Integer
        Dim lintMarkets(lintExchanges.Length - 1, gobjUtilityEMS.MARKETS.Length - 1) As Integer
        Dim lintSegments(lintExchanges.Length - 1, gobjUtilityEMS.MARKETS.Length - 1, gobjUtilityEMS.SEGMENTS.Length - 1) As Integer
        Dim lintExMktCat(lintExchanges.Length - 1, gobjUtilityEMS.MARKETS.Length - 1, General.CTGRY_COMMODITIES_VALUE) As Integer
        ' For example, the entry "2^1^3^4" (category 2, exchange 1, market 3, segment 4) sets
        ' lintExchanges(1)=1, lintMarkets(1,3)=3, lintSegments(1,3,4)=4 and lintExMktCat(1,3,2)=1.
        ' An empty string yields one empty entry, which is skipped. Unset slots stay 0.
        For Each lstrEntry As String In pstrCatExMkt.Split(","c)
            Dim larrIds() As String = lstrEntry.Split("^"c)
            If larrIds.Length > 3 Then
                Dim lintExchange As Integer = CInt(larrIds(1)), lintMarket As Integer = CInt(larrIds(2)), lintSegment As Integer = CInt(larrIds(3))
                lintExchanges(lintExchange) = lintExchange
                lintMarkets(lintExchange, lintMarket) = lintMarket
                lintSegments(lintExchange, lintMarket, lintSegment) = lintSegment
                lintExMktCat(lintExchange, lintMarket, CInt(larrIds(0))) = 1
                ' Category All takes every exchange and market of the other categories.
                lintExMktCat(lintExchange, lintMarket, General.CTGRY_All_VALUE) = 1
            End If
        Next
        ' Passes the tables together with the highest market and segment indices.
        gobjUtilityEMS.InitializeEMS(lintExchanges, lintMarkets, lintSegments, gobjUtilityEMS.MARKETS.Length - 1, gobjUtilityEMS.SEGMENTS.Length - 1, lintExMktCat)
    End Sub

    ''' <summary>
    ''' Record 0 is the answer's header and records 1 to 4 describe the fields.
    ''' </summary>
    Private Const LOGIN_DATA_RECORD As Integer = 5


#End Region

End Class
