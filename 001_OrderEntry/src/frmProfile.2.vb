' Runs a profile maintenance screen. The user searches profiles by name, loads one into a details
' panel, then adds, edits or deletes it through GetDataFromServer calls. Each reply string is read
' through RecordHelper as rows and fields. The flags flgAdd and flgEdit, with mstrProfileId and
' mstrProfileName, hold the current mode and the loaded profile; each button handler sets them and
' the matching button states together. The list view holds ProfileItem rows whose hidden first
' column carries the profile id. Selecting a sub-tab passes the current profile id and name into
' that tab's user control, and the add or edit flag decides how it shows them.
#Region "Imports"

Imports System.Windows.Forms
Imports RecordSplitter
Imports CommonDialog
#End Region
Partial Public Class frmProfile
    Inherits GUI.cmpForm

#Region "Custom InitializeComponent"
    Private Sub InitializeComponent_Custom()
        ctlListTradingRights.GetParentForm() = Me
        ctlListTradingRights.IsMdiChild = True
        ctlListTradingRights.ProfileVisible = gblnProfiles

        ctlListContractMargin.GetParentForm() = Me
        ctlListContractMargin.IsMdiChild = True
        ctlListContractMargin.ProfileVisible = gblnProfiles

        ctlListRightLimits.GetParentForm() = Me
        ctlListRightLimits.IsMdiChild = True
        ctlListRightLimits.ProfileVisible = gblnProfiles

        ctlListMarkToMarket.GetParentForm() = Me
        ctlListMarkToMarket.IsMdiChild = True
        ctlListMarkToMarket.ProfileVisible = gblnProfiles

        ctlUserConfigurationDetails.GetParentForm() = Me
        ctlUserConfigurationDetails.GetDataFromServer = gobjGetDataForStocks
        ctlUserConfigurationDetails.BusinessLayer = gobjBusinessLogic
        ctlUserConfigurationDetails.IsMdiChild = True
        ctlUserConfigurationDetails.ProfileVisible = gblnProfiles
    End Sub
#End Region
    ''' <summary>
    ''' Puts the form in its idle state: no profile loaded, neither mode flag set, only Add enabled,
    ''' and the sub-tabs and detail text boxes locked until a profile is loaded or added.
    ''' </summary>
    Private Sub frmProfile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        flgEdit = False
        flgAdd = False
        mstrProfileId = ""
        mstrProfileName = ""

        txtProfileName.Text = ""
        txtProfileName.Focus()

        btnGetProfileDetails.Enabled = False
        ' Passing False locks every sub-tab, because none of them can work before a profile id
        ' exists.
        EnableDisableTab(False)
        btnAddProfile.Enabled = True
        btnSaveProfile.Enabled = False
        btnDeleteProfile.Enabled = False
        btnCancelProfile.Enabled = False
        txtPFName.Enabled = False
        txtPFDescription.Enabled = False
    End Sub

    ''' <summary>
    ''' Switches the five sub-tabs on or off together while the profile details tab stays usable;
    ''' despite the parameter name, it sets Enabled rather than Visible.
    ''' </summary>
    Private Sub EnableDisableTab(ByVal pblnVisible As Boolean)
        TabPageUserConfig.Enabled = pblnVisible
        TabPageTradingRights.Enabled = pblnVisible
        TabPageContractMargin.Enabled = pblnVisible
        TabPageMarkToMarket.Enabled = pblnVisible
        TabPageRightsLimits.Enabled = pblnVisible
    End Sub

    ''' <summary>
    ''' Blanks only those direct children whose full type name matches TYPE_TEXT_BOX (compared
    ''' trimmed and upper-cased); text boxes nested inside other containers in the collection are
    ''' not reached.
    ''' </summary>
    Private Shared Sub ResetControls(ByRef pobjControls As Control.ControlCollection)
        Dim objMenu_Control As Control
        For Each objMenu_Control In pobjControls
            If objMenu_Control.GetType().ToString().Trim().ToUpper() = Constants.General.TYPE_TEXT_BOX.Trim().ToUpper() Then
                objMenu_Control.Text = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uses the same type-name test as ResetControls, so only direct text-box children of the
    ''' collection are enabled or disabled.
    ''' </summary>
    Private Shared Sub EnableDisableControls(ByRef pobjControls As Control.ControlCollection, ByVal pEnabled As Boolean)
        Dim objMenu_Control As Control
        For Each objMenu_Control In pobjControls
            If objMenu_Control.GetType().ToString().Trim().ToUpper() = Constants.General.TYPE_TEXT_BOX.Trim().ToUpper() Then
                objMenu_Control.Enabled = pEnabled
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads each text box in the panel from the reply held in mobjRecordHelper, so that field must
    ''' be set before this runs.
    ''' </summary>
    Private Sub FillControlsWithValues(ByVal pobjPanel As Panel)
        Dim objMenu_Control As Control
        For Each objMenu_Control In pobjPanel.Controls
            If objMenu_Control.GetType().ToString().Trim().ToUpper() = Constants.General.TYPE_TEXT_BOX.Trim().ToUpper() Then
                ' The field name is the control name minus its first three characters, e.g.
                ' txtPFName reads field "PFName" and txtPFROWSTATE reads "PFROWSTATE" from row
                ' ROW_DATA_START; a text box with a name shorter than three characters would make
                ' Substring throw.
                objMenu_Control.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objMenu_Control.Name.ToString().Substring(3))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Both the name and the description must be non-blank after trimming; Or evaluates both sides,
    ''' which is harmless here.
    ''' </summary>
    Private Function ValidateProfileDetails() As Boolean
        If txtPFName.Text.Trim() = "" Or txtPFDescription.Text.Trim() = "" Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds three columns that line up with ProfileItem: the id as Text, then name and
    ''' description as sub-items. Only the name column has a width, so the id and description are
    ''' carried but hidden.
    ''' </summary>
    Private Sub FillProfileHeader()
        lstProfiles.Columns.Clear()
        lstProfiles.Columns.Add("PFID", 0, HorizontalAlignment.Left)
        ' Width minus 4 keeps the single visible column just inside the list so no horizontal
        ' scroll bar appears.
        lstProfiles.Columns.Add("PROFILES", lstProfiles.Width - 4, HorizontalAlignment.Left)
        lstProfiles.Columns.Add("PFDescription", 0, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Rebuilds the list from a search reply: row 0, field 2 gives the record count, and rows 1 to
    ''' that count each give id, name and description in fields 0 to 2.
    ''' </summary>
    Private Sub FillProfileListView(ByRef pobjRecordHelper As RecordHelper)
        Dim intCounter As Integer
        Dim intRecordCnt As Integer
        Dim objProfile As ProfileItem
        Dim pstrPFId As String
        Dim pstrPFName As String
        Dim pstrPFDesc As String

        ' Suspending layout while items are cleared and re-added avoids a relayout per item;
        ' ResumeLayout at the end applies it once.
        lstProfiles.SuspendLayout()
        lstProfiles.Items.Clear()
        Call FillProfileHeader() ' Fill the header text

        ' CInt throws if that field is not numeric. A count of 0 or less skips the loop, leaving
        ' an empty list with headers.
        intRecordCnt = CInt(pobjRecordHelper.getField(0, 2))
        If intRecordCnt > 0 Then
            For intCounter = 1 To intRecordCnt
                pstrPFId = pobjRecordHelper.getField(intCounter, 0)
                pstrPFName = pobjRecordHelper.getField(intCounter, 1)
                pstrPFDesc = pobjRecordHelper.getField(intCounter, 2)

                objProfile = New ProfileItem(pstrPFId, pstrPFName, pstrPFDesc)
                lstProfiles.Items.Add(objProfile)
            Next
        End If
        lstProfiles.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Searches profiles by the name typed in txtProfileName and refills the list. Only the first
    ''' parameter slot is filled; the others stay Nothing.
    ''' </summary>
    Private Sub btnFindProfiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindProfiles.Click
        Dim arrEmailParamNames(3) As String
        Dim arrEmailParamValues(3) As String
        Dim strResult As String = Nothing
        Dim objRecordHelper As RecordHelper
        Me.Cursor = Cursors.WaitCursor
        arrEmailParamNames(0) = Constants.AccesscontrolConstants.PARAMPROFILENAME
        arrEmailParamValues(0) = txtProfileName.Text.Trim()

        Try
            ' Call the fill method to fill the profiles
            strResult = GetDataFromServer(Constants.ProfileBean.SERVLET_SEARCH_PROFILE, arrEmailParamNames, arrEmailParamValues, False, Nothing, False, "")
        Catch objException As Exception
            ' After a failed call strResult is still Nothing, so the check below exits early and
            ' restores the cursor.
            CommonDialog.MyMessage.Show(objException.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try

        If strResult Is Nothing Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' A reply starting with "1" is treated as failure and only empties the list. Otherwise the
        ' character at index 3 being "0" is taken as "no matches" and produces the warning.
        If strResult.Substring(0, 1) <> "1" Then ' If success
            If strResult.Substring(3, 1) <> "0" Then
                objRecordHelper = New RecordHelper(strResult)
                FillProfileListView(objRecordHelper)

                ' Get Details is enabled only when at least one row came back, so it cannot run
                ' against an empty list.
                If lstProfiles.Items.Count > 0 Then
                    btnGetProfileDetails.Enabled = True
                    lstProfiles.Focus()
                End If
            Else
                CommonDialog.MyMessage.Show("No Such Profile Present", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                lstProfiles.Items.Clear()
                btnGetProfileDetails.Enabled = False
            End If
        Else
            lstProfiles.Items.Clear()
        End If

        ' The search box is cleared in every path that reaches here, whether or not anything was
        ' found.
        txtProfileName.Text = ""

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads the first selected profile into the details panel and switches to edit mode; on
    ''' failure it clears the mode flags, the id and the panel.
    ''' </summary>
    Private Sub btnGetProfileDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetProfileDetails.Click
        Dim objTempProfile As ProfileItem
        Dim arrEmailParamNames(2) As String
        Dim arrEmailParamValues(2) As String
        Dim strResult As String = Nothing

        If lstProfiles.Items.Count <= 0 Then Exit Sub
        If lstProfiles.SelectedItems.Count <= 0 Then
            CommonDialog.MyMessage.Show("Please select a Profile", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Only the first selected item is used; the list items are ProfileItem, so PFID gives the
        ' server id.
        objTempProfile = lstProfiles.SelectedItems(0)

        arrEmailParamNames(0) = Constants.ProfileBean.f_Id
        arrEmailParamValues(0) = objTempProfile.PFID
        ' Call the fill method to fill the profiles
        Try
            strResult = GetDataFromServer(Constants.ProfileBean.SERVLET_GET_PROFILEDETAILS, arrEmailParamNames, arrEmailParamValues, False, Nothing, False, "")
        Catch objException As Exception
            CommonDialog.MyMessage.Show(objException.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            flgAdd = False
            flgEdit = False
            mstrProfileId = ""
        End Try

        If strResult Is Nothing Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' A leading "1" marks a failed reply, and the rest of the string from index 1 is shown as
        ' the error text.
        If strResult.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(strResult.Substring(1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            mstrProfileId = ""
            mstrProfileName = ""
            flgAdd = False
            flgEdit = False
            ResetControls(pnlProfileDetails.Controls)
        Else
            ' mobjRecordHelper must hold the reply before FillControlsWithValues runs, since that
            ' method reads from this field; it is released again right after the fill.
            mobjRecordHelper = New RecordHelper(strResult)
            EnableDisableTab(True)
            FillControlsWithValues(pnlProfileDetails)
            ' The stored id and name come from the list item rather than the reply.
            ' mstrProfileName is what the tab handlers compare the edited name against.
            mstrProfileId = objTempProfile.PFID
            mstrProfileName = objTempProfile.PFName
            flgAdd = False
            flgEdit = True
            mobjRecordHelper = Nothing
            btnSaveProfile.Enabled = True
            btnDeleteProfile.Enabled = True
            btnCancelProfile.Enabled = True
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enters add mode with an empty panel. Find and Get Details are disabled so another profile
    ''' cannot be loaded in the middle of the add; Save re-enables them.
    ''' </summary>
    Private Sub btnAddProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddProfile.Click
        ' Deselecting the list means Delete, if pressed, asks the user to select a profile instead
        ' of acting on the previously highlighted one.
        lstProfiles.SelectedItems.Clear()
        flgAdd = True
        flgEdit = False
        txtPFDescription.Enabled = True
        txtPFName.Enabled = True

        txtPFName.Focus()
        ResetControls(pnlProfileDetails.Controls)
        mstrProfileId = ""
        mstrProfileName = ""

        btnSaveProfile.Enabled = True
        btnDeleteProfile.Enabled = False
        btnAddProfile.Enabled = False
        btnFindProfiles.Enabled = False
        btnGetProfileDetails.Enabled = False
    End Sub

    ''' <summary>
    ''' Saves the panel through the add or edit call chosen by the mode flags, then updates the
    ''' mode, row state and list from the reply.
    ''' </summary>
    Private Sub btnSaveProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveProfile.Click
        Dim arrEmailParamNames() As String
        Dim arrEmailParamValues() As String
        Dim strResult As String = Nothing
        Dim objTempProfile As ProfileItem
        Dim intCounter As Integer

        If Not ValidateProfileDetails() Then
            CommonDialog.MyMessage.Show("Please fill all the Requirements", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Add sends name and description in slots 0 and 1 of a 4-slot array. Edit uses 6 slots and
        ' also sends the id and row state in slots 2 and 3, taken from txtPFID and txtPFROWSTATE
        ' as filled when the profile was loaded.
        If flgAdd Then
            ReDim arrEmailParamNames(3)
            ReDim arrEmailParamValues(3)
        Else
            ReDim arrEmailParamNames(5)
            ReDim arrEmailParamValues(5)
            arrEmailParamNames(2) = Constants.ProfileBean.f_Id
            arrEmailParamValues(2) = txtPFID.Text.Trim()
            arrEmailParamNames(3) = Constants.ProfileBean.f_RowState
            arrEmailParamValues(3) = txtPFROWSTATE.Text.Trim()
        End If

        arrEmailParamNames(0) = Constants.ProfileBean.f_Name
        arrEmailParamValues(0) = txtPFName.Text.Trim()
        arrEmailParamNames(1) = Constants.ProfileBean.f_Description
        arrEmailParamValues(1) = txtPFDescription.Text.Trim()

        Try
            If flgAdd Then
                strResult = GetDataFromServer(Constants.ProfileBean.SERVLET_ADD_PROFILE, arrEmailParamNames, arrEmailParamValues, False, Nothing, False, "")
            ElseIf flgEdit Then
                strResult = GetDataFromServer(Constants.ProfileBean.SERVLET_EDIT_PROFILE, arrEmailParamNames, arrEmailParamValues, False, Nothing, False, "")
            End If
        Catch objException As Exception
            CommonDialog.MyMessage.Show(objException.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        mobjRecordHelper = New RecordHelper(strResult)

        ' A leading "0" (after trimming) means success; in both outcomes row 0, field 1 carries
        ' the message shown to the user.
        If strResult.Trim().Substring(0, 1) = "0" Then
            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            ' After an add, row 2 gives the new id in field 0 and the row state in field 1. The
            ' panel text boxes are then locked and Save disabled, so the same data cannot be added
            ' twice, and the new profile is appended to the list.
            If flgAdd Then
                flgEdit = False
                mstrProfileId = mobjRecordHelper.getField(2, 0)
                txtPFROWSTATE.Text = mobjRecordHelper.getField(2, 1)
                EnableDisableControls(pnlProfileDetails.Controls, False)
                btnSaveProfile.Enabled = False
                mstrProfileName = txtPFName.Text.Trim()
                lstProfiles.Items.Add(New ProfileItem(mstrProfileId, txtPFName.Text.Trim(), txtPFDescription.Text.Trim()))
            Else
                ' In edit mode the reply is read further only when row 0 has more than two fields.
                ' Row 2, field 0 then gives the new row state, which the next edit must send back.
                If (mobjRecordHelper.numberOfFields(0) > 2) Then
                    txtPFROWSTATE.Text = mobjRecordHelper.getField(2, 0)
                    ' Every list item whose id matches txtPFID gets the new name and description,
                    ' in both its own fields and the sub-item columns 1 and 2 set up by
                    ' FillProfileHeader.
                    For intCounter = 0 To lstProfiles.Items.Count - 1
                        objTempProfile = lstProfiles.Items(intCounter)
                        If objTempProfile.PFID = txtPFID.Text.Trim() Then
                            objTempProfile.PFName = txtPFName.Text.Trim()
                            objTempProfile.PFDescription = txtPFDescription.Text.Trim()

                            lstProfiles.Items(intCounter).SubItems(1).Text = objTempProfile.PFName
                            lstProfiles.Items(intCounter).SubItems(2).Text = objTempProfile.PFDescription
                        End If
                    Next

                    mstrProfileName = txtPFName.Text.Trim()
                Else
                    ' When the reply lacks the extra fields, the name box goes back to the last
                    ' stored name, so the list and mstrProfileName stay unchanged.
                    txtPFName.Text = mstrProfileName
                End If
                flgEdit = True
            End If
            ' The sub-tabs open only after a successful save, which is when a profile id is
            ' available to pass to them.
            EnableDisableTab(True)
            mobjRecordHelper = Nothing
            btnAddProfile.Enabled = True
            btnDeleteProfile.Enabled = True
        Else
            ' On failure Add and Delete stay disabled, but Save keeps its state, so the user can
            ' correct the fields and retry.
            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            btnAddProfile.Enabled = False
            btnDeleteProfile.Enabled = False
        End If
        ' Search and Get Details are re-enabled in both outcomes, undoing what btnAddProfile_Click
        ' disabled.
        btnGetProfileDetails.Enabled = True
        btnFindProfiles.Enabled = True
        txtProfileName.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the selected list item after a Yes/No confirmation. It acts on the list selection,
    ''' not necessarily on the profile loaded in the panel.
    ''' </summary>
    Private Sub btnDeleteProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteProfile.Click
        Dim objTempProfile As ProfileItem
        Dim intResult As CommonDialog.CustomDialogResults
        Dim arrEmailParamNames() As String
        Dim arrEmailParamValues() As String
        Dim strResult As String = Nothing

        If lstProfiles.SelectedItems.Count <= 0 Then
            CommonDialog.MyMessage.Show("Please select a Profile", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub
        End If

        ' Fetch the selected ObjListItem
        objTempProfile = lstProfiles.SelectedItems(0)

        ' Answering anything other than Yes leaves the form untouched, including cursor and button
        ' states.
        intResult = CommonDialog.MyMessage.Show("Delete Profile:" & objTempProfile.PFName, gstrMyTitle, Me.Text, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question)

        If intResult = CommonDialog.CustomDialogResults.Yes Then
            ' Both flags are cleared only once the delete is confirmed, so a declined delete
            ' leaves the loaded profile in its mode.
            flgAdd = False ' Set the add flag to false
            flgEdit = False ' Set edit flag to false
            ' A 3-slot array is sent with only the id in slot 0.
            ReDim arrEmailParamNames(2)
            ReDim arrEmailParamValues(2)

            Me.Cursor = Cursors.WaitCursor

            arrEmailParamNames(0) = Constants.ProfileBean.f_Id
            arrEmailParamValues(0) = objTempProfile.PFID

            Try
                strResult = GetDataFromServer(Constants.ProfileBean.SERVLET_DELETE_PROFILE, arrEmailParamNames, arrEmailParamValues, False, Nothing, False, "")
            Catch objException As Exception
                CommonDialog.MyMessage.Show(objException.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            End Try

            mobjRecordHelper = New RecordHelper(strResult)

            ' Row 0, field 0 is the status, with non-zero meaning failure. The item is removed
            ' from the list only on success, and in both cases row 0, field 1 supplies the
            ' message.
            If mobjRecordHelper.getField(0, 0) <> 0 Then
                CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Else
                CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                lstProfiles.Items.Remove(objTempProfile)
            End If
            ' Delete stays as it was when the list is now empty; it is only forced on while items
            ' remain.
            If lstProfiles.Items.Count > 0 Then

                btnDeleteProfile.Enabled = True
            End If
            ' Whatever the outcome, the panel is cleared and the sub-tabs locked, because no
            ' profile is loaded after a delete attempt.
            ResetControls(pnlProfileDetails.Controls)
            EnableDisableTab(False)
            btnSaveProfile.Enabled = False
            btnFindProfiles.Enabled = True
            btnGetProfileDetails.Enabled = True
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Drops the current add or edit without saving and returns to the idle state, clearing the
    ''' mode flags, stored id and name, and the panel.
    ''' </summary>
    Private Sub btnCancelProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelProfile.Click
        flgAdd = False
        flgEdit = False
        mstrProfileId = ""
        mstrProfileName = ""
        btnSaveProfile.Enabled = False
        ResetControls(pnlProfileDetails.Controls)
        txtPFName.Enabled = False
        txtPFDescription.Enabled = False
        btnAddProfile.Enabled = True
        btnGetProfileDetails.Enabled = True
        btnDeleteProfile.Enabled = True
        btnFindProfiles.Enabled = True
        EnableDisableTab(False)
    End Sub

    ''' <summary>
    ''' Double-clicking a selected row does the same as pressing Get Details.
    ''' </summary>
    Private Sub lstProfiles_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstProfiles.DoubleClick
        If lstProfiles.SelectedItems.Count = 0 Then Exit Sub
        btnGetProfileDetails.PerformClick()
    End Sub

    ''' <summary>
    ''' Selecting the details tab clears add mode only. With flgEdit also false, the other tab
    ''' routines then pass nothing to their controls.
    ''' </summary>
    Private Sub ProfileDetails()
        flgAdd = False
    End Sub

    ''' <summary>
    ''' Runs when the contract margin tab is selected. If the name box differs from the stored name,
    ''' answering No restores the stored name and continues, while Yes returns without updating the
    ''' control.
    ''' </summary>
    Private Sub ContractMargin()
        Dim intOpt As CommonDialog.CustomDialogResults
        If txtPFName.Text.Trim() <> mstrProfileName Then ' Check for the later chnage
            intOpt = CommonDialog.MyMessage.Show("Do you really want to change Profile name", gstrMyTitle, Me.Text, _
            CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question)
            If intOpt = CommonDialog.CustomDialogResults.No Then
                txtPFName.Text = mstrProfileName
            Else
                Exit Sub
            End If
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Add mode sets ShowContractMargin to True and edit mode sets it False; both pass the same
        ' name and id. With neither flag set, nothing is passed.
        If flgAdd Then
            ctlListContractMargin.ShowContractMargin = True
            ctlListContractMargin.ProfileName = txtPFName.Text.Trim()
            ctlListContractMargin.ProfileId = mstrProfileId
        ElseIf flgEdit Then
            ctlListContractMargin.ShowContractMargin = False
            ctlListContractMargin.ProfileName = txtPFName.Text.Trim()
            ctlListContractMargin.ProfileId = mstrProfileId
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same name check and add/edit split as ContractMargin, applied to the rights limits control
    ''' through ShowRightsLimits.
    ''' </summary>
    Private Sub RightsLimits()
        Dim intOpt As CommonDialog.CustomDialogResults
        If txtPFName.Text.Trim() <> mstrProfileName Then ' Check for the later chnage
            intOpt = CommonDialog.MyMessage.Show("Do you really want to change Profile name", gstrMyTitle, Me.Text, _
            CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question)
            If intOpt = CommonDialog.CustomDialogResults.No Then
                txtPFName.Text = mstrProfileName
            Else
                Exit Sub
            End If
        End If
        Me.Cursor = Cursors.WaitCursor
        If flgAdd Then
            ctlListRightLimits.ShowRightsLimits = True
            ctlListRightLimits.ProfileName = txtPFName.Text.Trim()
            ctlListRightLimits.ProfileId = mstrProfileId
        ElseIf flgEdit Then
            ctlListRightLimits.ShowRightsLimits = False
            ctlListRightLimits.ProfileName = txtPFName.Text.Trim()
            ctlListRightLimits.ProfileId = mstrProfileId
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same name check and add/edit split as ContractMargin, applied to the trading rights control
    ''' through ShowTradingRights.
    ''' </summary>
    Private Sub TradingRights()
        Dim intOpt As CommonDialog.CustomDialogResults
        If txtPFName.Text.Trim() <> mstrProfileName Then ' Check for the later chnage
            intOpt = CommonDialog.MyMessage.Show("Do you really want to change Profile name", gstrMyTitle, Me.Text, _
            CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question)
            If intOpt = CommonDialog.CustomDialogResults.No Then
                txtPFName.Text = mstrProfileName
            Else
                Exit Sub
            End If
        End If
        Me.Cursor = Cursors.WaitCursor
        If flgAdd Then
            ctlListTradingRights.ShowTradingRights = True
            ctlListTradingRights.ProfileName = txtPFName.Text.Trim()
            ctlListTradingRights.ProfileId = mstrProfileId
        ElseIf flgEdit Then
            ctlListTradingRights.ShowTradingRights = False
            ctlListTradingRights.ProfileName = txtPFName.Text.Trim()
            ctlListTradingRights.ProfileId = mstrProfileId
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same name check and add/edit split as ContractMargin, applied to the mark-to-market control
    ''' through ShowMarkToMarket.
    ''' </summary>
    Private Sub MarkToMarket()
        Dim intOpt As CommonDialog.CustomDialogResults
        If txtPFName.Text.Trim() <> mstrProfileName Then
            intOpt = CommonDialog.MyMessage.Show("Do you really want to change Profile name", gstrMyTitle, Me.Text, _
                        CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question)

            If intOpt = CommonDialog.CustomDialogResults.No Then
                txtPFName.Text = mstrProfileName
            Else
                Exit Sub
            End If
        End If

        Me.Cursor = Cursors.WaitCursor

        If flgAdd Then
            ctlListMarkToMarket.ShowMarkToMarket = True
            ctlListMarkToMarket.ProfileName = txtPFName.Text.Trim()
            ctlListMarkToMarket.ProfileId = mstrProfileId
        ElseIf flgEdit Then
            ctlListMarkToMarket.ShowMarkToMarket = False
            ctlListMarkToMarket.ProfileName = txtPFName.Text.Trim()
            ctlListMarkToMarket.ProfileId = mstrProfileId
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reached for the user configuration tab and any tab the selector does not name. It runs the
    ''' same name check but ignores the mode flags.
    ''' </summary>
    Private Sub UserConfiguration()
        Dim intOpt As CommonDialog.CustomDialogResults
        If txtPFName.Text.Trim() <> mstrProfileName Then
            intOpt = CommonDialog.MyMessage.Show("Do you really want to change Profile name", gstrMyTitle, Me.Text, _
                        CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question)

            If intOpt = CommonDialog.CustomDialogResults.No Then
                txtPFName.Text = mstrProfileName
            Else
                Exit Sub
            End If
        End If

        ' Id and UserId are blanked so the control starts from the profile alone. The stored name
        ' is passed rather than the text box, and SetUserConfigurationDetails runs only after all
        ' four values are in place.
        ctlUserConfigurationDetails.Id = ""
        ctlUserConfigurationDetails.UserId = ""
        ctlUserConfigurationDetails.ProfileId = mstrProfileId
        ctlUserConfigurationDetails.ProfileName = mstrProfileName
        ctlUserConfigurationDetails.SetUserConfigurationDetails()
    End Sub

    ''' <summary>
    ''' Any key pressed with a row selected, not only Enter, triggers a details load.
    ''' </summary>
    Private Sub lstProfiles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstProfiles.KeyDown
        If lstProfiles.SelectedItems.Count = 0 Then Exit Sub
        btnGetProfileDetails.PerformClick()
    End Sub

    ''' <summary>
    ''' Sends each tab selection to its routine. Comparison is by tab-page reference, and the final
    ''' Else treats every unlisted tab as user configuration.
    ''' </summary>
    Private Sub TabProfile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabProfile.SelectedIndexChanged
        If TabProfile.SelectedTab Is TabPageProfileDetails Then
            ProfileDetails()
        ElseIf TabProfile.SelectedTab Is TabPageContractMargin Then
            ContractMargin()
        ElseIf TabProfile.SelectedTab Is TabPageRightsLimits Then
            RightsLimits()
        ElseIf TabProfile.SelectedTab Is TabPageTradingRights Then
            TradingRights()
        ElseIf TabProfile.SelectedTab Is TabPageMarkToMarket Then
            MarkToMarket()
        Else
            UserConfiguration()
        End If
    End Sub

    ''' <summary>
    ''' The form is hidden first. The tab handler is then detached so no tab change raised while the
    ''' form closes runs the per-tab routines.
    ''' </summary>
    Private Sub frmProfile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.Visible = False
        RemoveHandler TabProfile.SelectedIndexChanged, AddressOf TabProfile_SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' While the search box has focus, Enter triggers Find.
    ''' </summary>
    Private Sub txtProfileName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProfileName.GotFocus
        Me.AcceptButton = btnFindProfiles
    End Sub

    ''' <summary>
    ''' Clearing AcceptButton on leaving the search box stops Enter in other fields from starting a
    ''' search.
    ''' </summary>
    Private Sub txtProfileName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProfileName.LostFocus
        Me.AcceptButton = Nothing
    End Sub

#Region "Profile Item Class"

    Partial Public Class ProfileItem
        Inherits ListViewItem
        ''' <summary>
        ''' These hold the values given to the constructor, separately from the list row's Text and
        ''' sub-items.
        ''' </summary>
        Private mstrPFId As String
        Private mstrPFName As String
        Private mstrPFDesc As String

        Public Sub New(ByVal pstrPFId As String, ByVal pstrPFName As String, ByVal pstrPFDesc As String)
            mstrPFId = pstrPFId
            mstrPFName = pstrPFName
            mstrPFDesc = pstrPFDesc
            ' The id becomes the row's Text, filling the zero-width first column. Name and
            ' description become sub-items 1 and 2, matching the header order.
            Me.Text = pstrPFId
            MyBase.SubItems.Add(pstrPFName)
            MyBase.SubItems.Add(pstrPFDesc)
        End Sub

        Public Property PFID() As String
            Get
                Return mstrPFId
            End Get
            Set(ByVal value As String)
                ' Setting PFID changes only the stored field; the row's Text keeps the id given to
                ' the constructor.
                mstrPFId = value
            End Set
        End Property

    End Class
#End Region
End Class
