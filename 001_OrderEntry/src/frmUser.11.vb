' Handles the profile, permission-checkbox and tab-switching behaviour of the user maintenance
' form. Profile rows are fetched from the server into mobjUserProfileRecords, whose row 0 is a
' header (status, message, count) and whose rows 1..count are profiles. DisplayUserProfiles builds
' one label, text box and search button per profile from that shared record set. Edit, search,
' save and cancel then move the page between a read-only and an editable state. Save posts the
' rows back and, on success, replaces the record set with the server's reply before redrawing. The
' checkbox handlers keep dependent permissions consistent, and the tab handler configures each
' tab's child control on first visit and chooses which button Enter activates.
Imports GUI
Imports CommonDialog
Imports Constants
Imports Infrastructure.Logger

Partial Public Class frmUser
    Inherits cmpForm

    ''' <summary>
    ''' To Load User Profiles  
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadUserProfiles()
        ' Sends the current user's login id and back-office id to the pre-edit endpoint and caches
        ' the parsed reply in mobjUserProfileRecords, which DisplayUserProfiles and the save
        ' handler both read. Only the first two slots of the six-slot arrays are filled.
        Dim lstrResultSet As String
        Dim strFields(5) As String
        Dim strValues(5) As String

        strFields(0) = UserBean.f_LoginId
        strFields(1) = UserBean.f_BackOfficeId

        strValues(0) = mstrUSLOGINID
        strValues(1) = mstrUSBackofficeId

        lstrResultSet = gobjGetDataForStocks.GetDataFromServer(UserConstants.URL_PRE_EDIT_USER_PROFILES, strFields, strValues, False, Nothing)
        ' Header row 0 carries a status in field 0, where 1 means failure, and a message in field
        ' 1. tabUserDetails_SelectedIndexChanged checks the same status again after this call to
        ' decide whether to draw the rows.
        mobjUserProfileRecords = New RecordSplitter.RecordHelper(lstrResultSet)

        If CInt(mobjUserProfileRecords.getField(0, 0)) = 1 Then
            'error occured while fetching the Profile
            MyMessage.Show(mobjUserProfileRecords.getField(0, 1), modMDI.gstrMyTitle, Text, CustomDialogIcons.Error)
        Else
        End If

    End Sub


    ''' <summary>
    ''' To Display User Profiles
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DisplayUserProfiles()
        ' Row 0, field 2 holds the profile count; profile i is read from record row i + 1, with
        ' column 13 as the type caption and column 14 as the profile name.
        Dim lintProfile As Integer
        Dim lintCount As Integer = mobjUserProfileRecords.getField(0, 2)

        ' Controls left over from a previous, longer list must be taken off the tab page before
        ' the arrays shrink. Otherwise they would stay visible with no array entry pointing at
        ' them. With 5 old rows and 3 new ones, indices 3 and 4 are removed here.
        If mlblProfileType IsNot Nothing Then
            For lintProfile = lintCount To mlblProfileType.Length - 1
                tapUserProfiles.Controls.Remove(mlblProfileType(lintProfile))
                tapUserProfiles.Controls.Remove(mtxtProfileName(lintProfile))
                tapUserProfiles.Controls.Remove(mbtnProfileSearch(lintProfile))
            Next lintProfile
        End If
        ' Preserve keeps the surviving controls so they are reused rather than recreated. A count
        ' of 0 gives empty arrays, and the loop below then does nothing.
        ReDim Preserve mlblProfileType(lintCount - 1), mtxtProfileName(lintCount - 1), mbtnProfileSearch(lintCount - 1)
        For lintProfile = 0 To lintCount - 1
            ' Controls are created, styled and added to the page only once per slot. Position,
            ' name, tab order and text are reset on every call, so a redraw also restores the
            ' stored values.
            If mlblProfileType(lintProfile) Is Nothing Then
                mlblProfileType(lintProfile) = New cmpLabel(components)
                tapUserProfiles.Controls.Add(mlblProfileType(lintProfile))
                mlblProfileType(lintProfile).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mlblProfileType(lintProfile).ForeColor = Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
                mlblProfileType(lintProfile).Size = New System.Drawing.Size(200, 23)
            End If
            ' Rows are stacked 30 pixels apart starting at y = 100: profile 0 at 100, profile 1 at
            ' 130, profile 2 at 160.
            mlblProfileType(lintProfile).Location = New Point(200, 100 + lintProfile * 30)
            mlblProfileType(lintProfile).Name = "lblProfileType" & lintProfile
            mlblProfileType(lintProfile).TabIndex = 0
            mlblProfileType(lintProfile).Text = mobjUserProfileRecords.getField(lintProfile + 1, 13)

            If mtxtProfileName(lintProfile) Is Nothing Then
                mtxtProfileName(lintProfile) = New cmpTextbox(components)
                tapUserProfiles.Controls.Add(mtxtProfileName(lintProfile))
                mtxtProfileName(lintProfile).BackColor = Color.White
                mtxtProfileName(lintProfile).BorderStyle = BorderStyle.FixedSingle
                mtxtProfileName(lintProfile).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mtxtProfileName(lintProfile).ForeColor = Color.FromArgb(0, 0, 0)
                mtxtProfileName(lintProfile).Size = New System.Drawing.Size(120, 20)
            End If
            mtxtProfileName(lintProfile).Location = New Point(400, 100 + lintProfile * 30)
            mtxtProfileName(lintProfile).Name = "txtProfileName" & lintProfile
            ' Tab order interleaves text box and button per row: profile 0 gets 2 and 3, profile 1
            ' gets 4 and 5.
            mtxtProfileName(lintProfile).TabIndex = 2 * (lintProfile + 1)
            mtxtProfileName(lintProfile).Text = mobjUserProfileRecords.getField(lintProfile + 1, 14)
            ' Rows are drawn read-only; btnEditUserProfiles_Click is what enables them.
            mtxtProfileName(lintProfile).Enabled = False

            If mbtnProfileSearch(lintProfile) Is Nothing Then
                mbtnProfileSearch(lintProfile) = New cmpButton(components)
                tapUserProfiles.Controls.Add(mbtnProfileSearch(lintProfile))
                mbtnProfileSearch(lintProfile).FlatStyle = FlatStyle.Popup
                mbtnProfileSearch(lintProfile).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Bold, GraphicsUnit.Pixel)
                mbtnProfileSearch(lintProfile).Text = "..."
                mbtnProfileSearch(lintProfile).Size = New System.Drawing.Size(24, 20)
                ' The handler is attached only when the button is first created, so reused buttons
                ' are not wired twice.
                AddHandler mbtnProfileSearch(lintProfile).Click, AddressOf btnProfileSearch_Click
            End If
            mbtnProfileSearch(lintProfile).Location = New Point(540, 100 + lintProfile * 30)
            mbtnProfileSearch(lintProfile).Name = "btnProfileSearch" & lintProfile
            mbtnProfileSearch(lintProfile).TabIndex = 2 * (lintProfile + 1) + 1
            mbtnProfileSearch(lintProfile).Enabled = False
            ' The row index stored in Tag is how btnProfileSearch_Click knows which text box the
            ' chosen profile belongs to.
            mbtnProfileSearch(lintProfile).Tag = lintProfile
        Next lintProfile

        ' The action buttons sit directly below the last row. With 3 profiles they move to y = 100
        ' + 3 * 30 = 190.
        btnSaveUserProfiles.Location = New Point(btnSaveUserProfiles.Location.X, (100 + lintCount * 30))
        btnEditUserProfiles.Location = New Point(btnEditUserProfiles.Location.X, (100 + lintCount * 30))
        btnCancelUserProfiles.Location = New Point(btnCancelUserProfiles.Location.X, (100 + lintCount * 30))

        ' Leaves the page in view mode: only Edit is active until the user starts editing.
        btnSaveUserProfiles.Enabled = False
        btnEditUserProfiles.Enabled = True
        btnCancelUserProfiles.Enabled = False
    End Sub


    ''' <summary>
    ''' To Occur When Save User Profiles Button Is Clicked
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSaveUserProfiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveUserProfiles.Click
        ' Builds one flat field/value list for all profiles. Each profile occupies a block of
        ' ROW_COUNT slots starting at lintCounter * ROW_COUNT, and each field name carries the
        ' profile index as a suffix.
        Dim llngProfileCounter, lintCounter As Integer
        Dim lintCount As Integer = mobjUserProfileRecords.getField(0, 2)
        Dim lstrResultSet As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        ' Slots inside a block that are not assigned (offsets 3 to 7 and 13) stay Nothing in both
        ' arrays.
        Dim lstrFields(ROW_COUNT * lintCount + 3) As String
        Dim lstrValues(ROW_COUNT * lintCount + 3) As String
        Dim lstrCounter As String

        For lintCounter = 0 To lintCount - 1
            ' For the second profile (lintCounter = 1) the block starts at ROW_COUNT, so its id
            ' goes to ROW_COUNT + 0 and its login id to ROW_COUNT + 15.
            llngProfileCounter = lintCounter * ROW_COUNT
            lstrCounter = lintCounter

            ' The within-block offset equals the record column for the copied fields: offset 0
            ' takes column 0, offset 8 takes column 8, and so on.
            lstrFields(llngProfileCounter + 0) = UserProfileBean.f_Id & lstrCounter
            lstrValues(llngProfileCounter + 0) = mobjUserProfileRecords.getField(lintCounter + 1, 0)

            lstrFields(llngProfileCounter + 1) = UserProfileBean.f_UsId & lstrCounter
            lstrValues(llngProfileCounter + 1) = mobjUserProfileRecords.getField(lintCounter + 1, 1)

            lstrFields(llngProfileCounter + 2) = UserProfileBean.f_ProfileTypeId & lstrCounter
            lstrValues(llngProfileCounter + 2) = mobjUserProfileRecords.getField(lintCounter + 1, 2)

            lstrFields(llngProfileCounter + 8) = UserProfileBean.f_Field1 & lstrCounter
            lstrValues(llngProfileCounter + 8) = mobjUserProfileRecords.getField(lintCounter + 1, 8)

            lstrFields(llngProfileCounter + 9) = UserProfileBean.f_Field2 & lstrCounter
            lstrValues(llngProfileCounter + 9) = mobjUserProfileRecords.getField(lintCounter + 1, 9)

            lstrFields(llngProfileCounter + 10) = UserProfileBean.f_Field3 & lstrCounter
            lstrValues(llngProfileCounter + 10) = mobjUserProfileRecords.getField(lintCounter + 1, 10)

            lstrFields(llngProfileCounter + 11) = UserProfileBean.f_Field4 & lstrCounter
            lstrValues(llngProfileCounter + 11) = mobjUserProfileRecords.getField(lintCounter + 1, 11)

            lstrFields(llngProfileCounter + 12) = UserProfileBean.f_RowState & lstrCounter
            lstrValues(llngProfileCounter + 12) = mobjUserProfileRecords.getField(lintCounter + 1, 12)

            lstrFields(llngProfileCounter + 14) = UserProfileBean.f_ProfileName & lstrCounter
            ' The edited name is written into the cached records before the request is sent. The
            ' cache therefore holds it whether or not the server accepts the save.
            mobjUserProfileRecords.setField(lintCounter + 1, 14, mtxtProfileName(lintCounter).Text)
            lstrValues(llngProfileCounter + 14) = mobjUserProfileRecords.getField(lintCounter + 1, 14)

            ' Every profile block repeats the form's login id and back-office id under its own
            ' suffixed field names.
            lstrFields(llngProfileCounter + 15) = UserBean.f_LoginId & lstrCounter
            lstrValues(llngProfileCounter + 15) = mstrUSLOGINID

            lstrFields(llngProfileCounter + 16) = UserBean.f_BackOfficeId & lstrCounter
            lstrValues(llngProfileCounter + 16) = mstrUSBackofficeId
        Next lintCounter

        lstrResultSet = gobjGetDataForStocks.GetDataFromServer(UserConstants.URL_EDIT_USER_PROFILES, lstrFields, lstrValues, False, Nothing)
        lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResultSet)
        ' The reply uses the same header layout as the load: status 1 means failure, and field 1
        ' is the message shown in either case.
        If CInt(lobjRecordHelper.getField(0, 0)) = 1 Then
            'error occured while saving the Profile
            MyMessage.Show(lobjRecordHelper.getField(0, 1), modMDI.gstrMyTitle, Text, CustomDialogIcons.Error)
        Else
            'Display Profiles
            MyMessage.Show(lobjRecordHelper.getField(0, 1), modMDI.gstrMyTitle, Text, CustomDialogIcons.Information)
            ' On success the server's reply becomes the new record set. The redraw then uses the
            ' returned count and values and returns the page to view mode.
            mobjUserProfileRecords = lobjRecordHelper
            DisplayUserProfiles()     'if No error then Just Show the controls.
        End If
    End Sub


    ''' <summary>
    ''' To Occur When Cancel User Profiles Button Is Clicked
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancelUserProfiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelUserProfiles.Click
        ' Redraws from the cached records, which overwrites any unsaved text and disables the rows
        ' and Save/Cancel again.
        DisplayUserProfiles()
    End Sub


    ''' <summary>
    ''' To Occur When Edit User Profiles Button Is Clicked
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEditUserProfiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditUserProfiles.Click
        ' Unlocks every profile row drawn by DisplayUserProfiles. Nothing is sent to the server
        ' until Save.
        For Each lTxtParameter As cmpTextbox In mtxtProfileName
            lTxtParameter.Enabled = True
        Next

        For Each lBtnParameter As cmpButton In mbtnProfileSearch
            lBtnParameter.Enabled = True
        Next

        btnSaveUserProfiles.Enabled = True
        btnEditUserProfiles.Enabled = False
        btnCancelUserProfiles.Enabled = True
    End Sub


    ''' <summary>
    ''' To Occur When Profile Search Button is clcked
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnProfileSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The search form is created once and reused, so the SelectionFinished handler is attached
        ' only once and single selection is set only once.
        If mobjFrmProfileSearch Is Nothing Then
            mobjFrmProfileSearch = New Search.frmProfileSearch
            AddHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile
            mobjFrmProfileSearch.MultiSelect = False
        End If

        If gblnMDIChild Then mobjFrmProfileSearch.MdiParent = MdiParent

        ' Clearing before each show keeps results from an earlier search from appearing for a
        ' different row.
        mobjFrmProfileSearch.Clear()
        ' Remembers which row's button was clicked, using the Tag set in DisplayUserProfiles, so
        ' ReceiveSelectedProfile fills the matching text box.
        mintSelectedProfileIndex = CInt(CType(sender, cmpButton).Tag)
        mobjFrmProfileSearch.Show()
        mobjFrmProfileSearch.Focus()
    End Sub


    ''' <summary>
    ''' To occur When User Data Selection is Done
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReceiveSelectedProfile(ByVal sender As Object, ByVal e As Search.ProfileSearchEventArgs)
        ' Takes the first selected profile and writes its name into the row recorded by
        ' btnProfileSearch_Click. A null event, null collection or empty selection leaves the text
        ' box unchanged.
        Dim lcolProfiles As Collection
        Dim lobjProfile As Search.SearchedProfile
        If (e IsNot Nothing) AndAlso (e.Profiles IsNot Nothing) Then
            lcolProfiles = e.Profiles
            If lcolProfiles.Count > 0 Then
                ' Collection is 1-based, so index 1 is the first selected profile.
                lobjProfile = CType(lcolProfiles(1), Search.SearchedProfile)
                mtxtProfileName(mintSelectedProfileIndex).Text = lobjProfile.ProfileName
            End If
        End If

        ' sender is typed Object, so Hide is called late-bound on the search form that raised the
        ' event, and this form is made visible again.
        If sender IsNot Nothing Then sender.Hide()
        Visible = True
    End Sub


    ''' <summary>
    ''' To Change Level In Permissions 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MarginLevelInPermission_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseVarMargin.Click, chkUseUserMargin.Click, chkUseHighestMargin.Click
        ' Makes the three margin options act as one exclusive group. The sender is identified by
        ' comparing its handle's hash with each control's, and only the option that was clicked
        ' and is now checked clears the other two. Any exception, including a sender that is not a
        ' cmpRadioButton, is logged and swallowed.
        Try
            If chkUseUserMargin.Checked AndAlso chkUseUserMargin.Handle.GetHashCode = CType(sender, cmpRadioButton).Handle.GetHashCode() Then
                chkUseVarMargin.Checked = False
                chkUseHighestMargin.Checked = False
            End If
            If chkUseVarMargin.Checked AndAlso chkUseVarMargin.Handle.GetHashCode = CType(sender, cmpRadioButton).Handle.GetHashCode() Then
                chkUseUserMargin.Checked = False
                chkUseHighestMargin.Checked = False
            End If
            If chkUseHighestMargin.Checked AndAlso chkUseHighestMargin.Handle.GetHashCode = CType(sender, cmpRadioButton).Handle.GetHashCode() Then
                chkUseUserMargin.Checked = False
                chkUseVarMargin.Checked = False
            End If


        Catch ex As Exception
            WriteLog("Error in MarginLevelInPermission_Click " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' To check ZALRORO check box Is Checked Or Not
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkEnableZALRORO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableZALRORO.Click
        ' Turning this option on by a click requires thick-client login to be enabled first.
        ' Otherwise the user is told and the box is unchecked. Setting Checked in code does not
        ' raise Click, so the cascades below do not retrigger this check.
        If chkEnableZALRORO.Checked And chkEnableZALRORO.Enabled Then
            If Not chkLoginThickClient.Checked Then
                MyMessage.Show(chkLoginThickClient.Text + "Is Mandatory", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                ' Unchecking here fires chkEnableZALRORO_CheckedChanged, but thick-client login is
                ' off, so no confirmation appears.
                chkEnableZALRORO.Checked = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Check Wheather Thick Client Login is Checked Or Not 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkEnableZALRORO_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableZALRORO.CheckedChanged
        ' Runs when the box is unchecked while enabled. Confirmation is asked only if thick-client
        ' login is on and a dependent permission (fetch from server or send all data) is set. Yes
        ' clears both dependents, and No re-checks this box, which re-enters here with Checked =
        ' True and so does nothing.
        If chkEnableZALRORO.Enabled And (Not chkEnableZALRORO.Checked) Then
            If (chkAllowFetchFromServer.Checked Or chkSendAllData.Checked) And chkLoginThickClient.Checked Then
                If MyMessage.Show("Disabling Local Database  Will  Remove Send All Data And Allow Fetch From Server." & _
                                  "Do You Want To Continue?", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                    chkAllowFetchFromServer.Checked = False
                    chkSendAllData.Checked = False
                Else
                    chkEnableZALRORO.Checked = True
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' To Set/Reset Allow Fetch From Server Setting
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkAllowFetchFromServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllowFetchFromServer.Click
        ' Fetch-from-server may be turned on by a click only while the local-database option above
        ' is checked. Otherwise it is reverted with a message.
        If chkAllowFetchFromServer.Checked And chkAllowFetchFromServer.Enabled Then
            If Not chkEnableZALRORO.Checked Then
                MyMessage.Show(chkEnableZALRORO.Text + "Is Mandatory", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                chkAllowFetchFromServer.Checked = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' To Set/Reset Send All Data Permission 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkSendAllData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSendAllData.Click
        ' Send-all-data needs the same local-database option, and in addition the selected user
        ' type must be "Admin". Each failing case shows its own message and unchecks the box.
        If chkSendAllData.Checked And chkSendAllData.Enabled Then
            If Not chkEnableZALRORO.Checked Then
                MyMessage.Show(chkEnableZALRORO.Text + "Is Mandatory", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                chkSendAllData.Checked = False
            ElseIf cboUSType.SelectedItem <> "Admin" Then
                MyMessage.Show("Only For Admin Users Send All Data  Permission Is Allowed", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                chkSendAllData.Checked = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Check For Thick Client Login Permission
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkLoginThickClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLoginThickClient.CheckedChanged
        ' Unchecking thick-client login while enabled asks for confirmation if any of the three
        ' dependent permissions is set. Yes clears them all, and No re-checks this box.
        If chkLoginThickClient.Enabled And Not chkLoginThickClient.Checked Then
            If chkEnableZALRORO.Checked Or chkAllowFetchFromServer.Checked Or chkSendAllData.Checked Then
                If MyMessage.Show("Disabling Thick CLient Login Will Remove Permissions For ZALRORO,Send All Data,Fetch From Server." & _
                                  "Do Want To Continue?", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                    ' By the time the local-database option is cleared here, thick-client login is
                    ' already unchecked. Its CheckedChanged handler therefore skips its own
                    ' confirmation and no second prompt appears.
                    chkEnableZALRORO.Checked = False
                    chkSendAllData.Checked = False
                    chkAllowFetchFromServer.Checked = False
                Else
                    chkLoginThickClient.Checked = True
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' To Uncheck Use SPan Exposure When Use Span Margin Is Checked
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkUseSpanMargin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseSpanMargin.Click
        ' Span margin and span exposure are kept mutually exclusive: checking one by a click
        ' clears the other.
        If chkUseSpanMargin.Checked = True Then
            chkUseSpanExposure.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' To Uncheck Use SPan Margin When Use Span Exposure Is Checked
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkUseSpanExposure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseSpanExposure.Click
        If chkUseSpanExposure.Checked = True Then
            chkUseSpanMargin.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' To check That the User Type is Employee So As To Set As Institutional
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkInstitutional_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInstitutional.CheckedChanged
        ' Institutional may stay checked only when the user type text, after trimming, is exactly
        ' "Employee". The box is unchecked before the message, and that re-entry sees Checked =
        ' False and does nothing.
        If chkInstitutional.Checked Then
            If cboUSType.Text.Trim <> "Employee" Then
                chkInstitutional.Checked = False
                MyMessage.Show(" Users of Type Employee are only allowed to be set as Institutional Clients ", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Check That the User Should Be the Owner of Trading Member To Become An Institut
    ''' Client
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkInstitutionClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInstitutionClient.CheckedChanged
        If chkInstitutionClient.Checked Then
            ' The trading code must match the owner login id after trimming and upper-casing, so "
            ' ab12 " and "AB12" count as equal. Any mismatch reverts the box with a message.
            If txtTrdCode.Text.Trim.ToUpper <> txtUSOWNERLOGINID.Text.Trim.ToUpper Then
                MyMessage.Show(" Only Users with Owner as Trading Member are allowed to select InstitutionClients.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                chkInstitutionClient.Checked = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' To Search The User
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub UserSearchControls_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                txtFirstName.GotFocus, txtLoginId.GotFocus, cboUserStatus.GotFocus, txtOwnerLoginId.GotFocus, cboAccessMode.GotFocus
        ' While any search criterion control has focus, Enter triggers the Find button.
        AcceptButton = btnFind
    End Sub


    ''' <summary>
    ''' To set Button Event When User is Selected
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstUsers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstUsers.SelectedIndexChanged, lstUsers.GotFocus
        ' Selecting or focusing a user in the result list makes Enter load that user instead of
        ' searching again.
        AcceptButton = btnGetSelectedUser
    End Sub


    ''' <summary>
    ''' To store and display the tab data of user Details set by users
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tabUserDetails_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabUserDetails.SelectedIndexChanged
        ' Each tab's child control is configured from the current user only while its mbln flag is
        ' set. The flag is then cleared so later visits keep the control's state. In every branch
        ' AcceptButton is pointed at that tab's main button.
        Cursor = Cursors.WaitCursor
        If tabUserDetails.SelectedTab Is tapUser Then
            AcceptButton = btnSaveUser
        ElseIf tabUserDetails.SelectedTab Is tapContractMargin Then
            If mblnContractMargin Then
                ' In add mode (flgAdd) the child control is told to show its data, and otherwise
                ' told not to.
                If flgAdd Then
                    ctlListContractMargin.ShowContractMargin = True
                Else
                    ctlListContractMargin.ShowContractMargin = False
                End If
                ctlListContractMargin.LoginId = mstrUSLOGINID
                ctlListContractMargin.BackofficeId = mstrUSBackofficeId
                mblnContractMargin = False
            End If
            AcceptButton = ctlListContractMargin.GetAcceptButton
        ElseIf tabUserDetails.SelectedTab Is tapTradingRights Then
            If mblnTradingRights Then
                If flgAdd Then
                    ctlListTradingRights.ShowTradingRights = True
                Else
                    ctlListTradingRights.ShowTradingRights = False
                End If
                ctlListTradingRights.LoginId = mstrUSLOGINID
                ctlListTradingRights.BackOfficeId = mstrUSBackofficeId
                mblnTradingRights = False
                ' Only the trading-rights control receives the form's theme font colour.
                ctlListTradingRights.setThemeColors(gintFontR, gintFontG, gintFontB)
            End If
            AcceptButton = ctlListTradingRights.GetAcceptButton
        ElseIf tabUserDetails.SelectedTab Is tapRightsLimits Then
            If mblnRightLimits Then
                If flgAdd Then
                    ctlListRightLimits.ShowRightsLimits = True
                Else
                    ctlListRightLimits.ShowRightsLimits = False
                End If
                ctlListRightLimits.LoginId = mstrUSLOGINID
                ctlListRightLimits.BackofficeId = mstrUSBackofficeId
                mblnRightLimits = False
            End If
            AcceptButton = ctlListRightLimits.GetAcceptButton
        ElseIf tabUserDetails.SelectedTab Is tapMarkToMarket Then
            If mblnMarkToMarket Then
                If flgAdd Then
                    ctlListMarkToMarket.ShowMarkToMarket = True
                Else
                    ctlListMarkToMarket.ShowMarkToMarket = False
                End If
                ctlListMarkToMarket.LoginId = mstrUSLOGINID
                ctlListMarkToMarket.BackofficeId = mstrUSBackofficeId
            End If
            AcceptButton = ctlListMarkToMarket.GetAcceptButton
            ' Unlike the other tabs, this flag is cleared on every visit to the tab, outside the
            ' If.
            mblnMarkToMarket = False
        ElseIf tabUserDetails.SelectedTab Is tapUserProfiles Then
            ' And binds tighter than Or, so this reads as flgAdd Or (both ids are Nothing). In
            ' either case there is no saved user whose profiles can be loaded, so all three
            ' profile buttons are disabled.
            If flgAdd Or mstrUSLOGINID Is Nothing And mstrUSBackofficeId Is Nothing Then
                btnSaveUserProfiles.Enabled = False
                btnEditUserProfiles.Enabled = False
                btnCancelUserProfiles.Enabled = False
            Else
                ' Profiles are reloaded from the server on every visit to this tab, regardless of
                ' mblnUserProfiles. A failed load (status 1) leaves the buttons disabled instead
                ' of drawing rows.
                LoadUserProfiles()
                If CInt(mobjUserProfileRecords.getField(0, 0)) = 1 Then
                    btnSaveUserProfiles.Enabled = False
                    btnEditUserProfiles.Enabled = False
                    btnCancelUserProfiles.Enabled = False
                Else
                    DisplayUserProfiles()
                End If
                mblnUserProfiles = False
            End If
            AcceptButton = btnSaveUserProfiles
        ElseIf tabUserDetails.SelectedTab Is tapUserConfiguration Then
            If mblnUserConfiguration Then
                ' The configuration control is given empty id and profile id with the current
                ' user's ids before it loads its details.
                ctlUserConfigurationDetails.Id = ""
                ctlUserConfigurationDetails.ProfileId = ""
                ctlUserConfigurationDetails.UserId = mstrUSID
                ctlUserConfigurationDetails.LoginId = mstrUSLOGINID
                ctlUserConfigurationDetails.BackofficeId = mstrUSBackofficeId
                ctlUserConfigurationDetails.SetUserConfigurationDetails()
                mblnUserConfiguration = False
            End If
            AcceptButton = ctlUserConfigurationDetails.GetAcceptButton
        ElseIf tabUserDetails.SelectedTab Is tapAddress Then
            AcceptButton = btnSaveAddress
        ElseIf tabUserDetails.SelectedTab Is tapAddress1 Then
            AcceptButton = btnSaveAddress1
        ElseIf tabUserDetails.SelectedTab Is tapDealerCertificate Then
            If mblnDealerCertificate Then
                If flgAdd Then
                    ctlListDealerCertificate.ShowDealerCertificate = True
                Else
                    ctlListDealerCertificate.ShowDealerCertificate = False
                End If
                ctlListDealerCertificate.LoginId = mstrUSLOGINID
                ctlListDealerCertificate.BackOfficeId = mstrUSBackofficeId
                mblnDealerCertificate = False
            End If
            AcceptButton = ctlListDealerCertificate.GetAcceptButton
        End If
        ' Restores the cursor set to WaitCursor at the top once the selected tab has been handled.
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' To handle keyboard events For Form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmUser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles Me.KeyDown
        ' Numeric-keypad plus and minus are marked handled on the form's KeyDown, so later KeyDown
        ' processing sees them as already dealt with.
        Select Case e.KeyCode
            Case Keys.Add, Keys.Subtract
                e.Handled = True
        End Select
    End Sub

End Class
