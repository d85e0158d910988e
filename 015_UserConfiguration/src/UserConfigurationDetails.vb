' Edits one user configuration record that is tied either to a single user or to a profile.
' SetUserConfigurationDetails asks the pre-edit servlet for the record and keeps the reply in
' mobjRecordHelper. FillConrolsWithValues then copies each field into the control whose name,
' minus its three-character prefix, matches the column name. On save, FillValuesFromControl writes
' the controls back into that same helper and the edit servlet receives the column and value rows.
' The user and profile pickers are separate search forms that hide the host while open, and their
' SelectionFinished handlers fill the matching text boxes. The host must set GetParentForm,
' GetDataFromServer and the ids before loading, saving or searching.
Imports GUI.Constants
Imports Constants.General
Imports Constants.UserConfigurationBean

Public Class UserConfigurationDetails
    Inherits GUI.cmpUserControl

#Region "Variable Declaration"

    ''' <summary>
    ''' Created once in InitializeComponentCustom; btnUserSearch_Click recreates it, with its
    ''' handler, if the user has closed and disposed it.
    ''' </summary>
    Private mobjFrmUserSearch As Search.frmUserSearch
    Private mobjFrmProfileSearch As Search.frmProfileSearch
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Host form of this control; it is hidden while a search form is open, and closed after save
    ''' or cancel when a calling form is set. It is used without a null check in several places, so
    ''' it must be assigned through GetParentForm first.
    ''' </summary>
    Private mobjGetControlParent As System.Windows.Forms.Form
    Private mobjBusinessLogic As Utilities.BusinessLogic
    Private mobjUtilityConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    Private mblnMDIChild As Boolean
    ''' <summary>
    ''' Record built from the pre-edit reply, or from MakeDataString for a new record. It is shared
    ''' by the load and save paths, so the save writes into the same column layout that was loaded.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mstrUCId As String
    Private mstrUSBackofficeId As String
    Private mstrUSLoginId As String
    ''' <summary>
    ''' ProfileId and UserId are supplied by the caller. A non-blank ProfileId takes precedence, and
    ''' it locks the record to profile level in SetDefaultValues and SetUserProfileLevel.
    ''' </summary>
    Private mstrProfileId As String
    Private mstrUserId As String
    Private mstrProfileName As String
    Private mblnProfileVisible As Boolean = True
    ''' <summary>
    ''' Read only in OnParentChanged, so setting these after the control is parented has no effect
    ''' until the parent changes again.
    ''' </summary>
    Dim mblnUseAcceptButton As Boolean = True
    Dim mblnUseCancelButton As Boolean = True
    Private mobjCallingForm As Windows.Forms.Form
    Private mobjListUserConfiguration As ListUserConfiguration

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        InitializeComponentCustom()

    End Sub

#End Region 'Constructor

#Region "Custom Function"

    Private Sub InitializeComponentCustom()

        FillUserProfileLevel()

        FillBroadCastModes()
        mobjFrmProfileSearch = New Search.frmProfileSearch
        AddHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile
        mobjFrmUserSearch = New Search.frmUserSearch
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser

    End Sub

#End Region

#Region "PROPERTIES"

    ''' <summary>
    ''' Setting a non-null business layer also replaces ConnectionParameters with that layer's
    ''' parameters. Setting Nothing leaves the previous parameters in place.
    ''' </summary>
    Public Property BusinessLayer() As Utilities.BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal Value As Utilities.BusinessLogic)
            mobjBusinessLogic = Value
            If mobjBusinessLogic IsNot Nothing Then
                mobjUtilityConnParameters = mobjBusinessLogic.ConnectionParameters
            End If
        End Set
    End Property

    Public Property ConnectionParameters() As Utilities.UtilitiesHelper.UtilityConnParameters
        Get
            Return mobjUtilityConnParameters
        End Get
        Set(ByVal Value As Utilities.UtilitiesHelper.UtilityConnParameters)
            mobjUtilityConnParameters = Value
        End Set
    End Property

    Public ReadOnly Property GetAcceptButton() As System.Windows.Forms.Button
        Get
            Return btnSave
        End Get
    End Property

    Public WriteOnly Property GetParentForm() As System.Windows.Forms.Form
        Set(ByVal Value As System.Windows.Forms.Form)
            mobjGetControlParent = Value
        End Set
    End Property

    Public Property GetDataFromServer() As DataForStocks.GetDataForStocks
        Get
            Return mobjGetDataFromServer
        End Get
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataFromServer = Value
        End Set
    End Property

    Public Property CallingForm() As Object
        Get
            Return mobjCallingForm
        End Get
        Set(ByVal Value As Object)
            mobjCallingForm = Value
        End Set
    End Property

    Public Property Id() As String
        Get
            Return mstrUCId
        End Get
        Set(ByVal Value As String)
            mstrUCId = Value
        End Set
    End Property

    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
        End Set
    End Property

    Public Property BackofficeId() As String
        Get
            Return mstrUSBackofficeId
        End Get
        Set(ByVal Value As String)
            mstrUSBackofficeId = Value
        End Set
    End Property

    Public Property LoginId() As String
        Get
            Return mstrUSLoginId
        End Get
        Set(ByVal value As String)
            mstrUSLoginId = value
        End Set
    End Property

    Public Property UserId() As String
        Get
            Return mstrUserId
        End Get
        Set(ByVal Value As String)
            mstrUserId = Value
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            Return mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            mblnProfileVisible = Value
        End Set
    End Property

    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseAcceptButton = Value
        End Set
    End Property

    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseCancelButton = Value
        End Set
    End Property

    Public Property ListUserConfiguration() As ListUserConfiguration
        Get
            Return mobjListUserConfiguration
        End Get
        Set(ByVal value As ListUserConfiguration)
            mobjListUserConfiguration = value
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
        End Set
    End Property

#End Region

#Region "Control EventSection"
    ''' <summary>
    ''' Three level choices: a blank entry, meaning neither level, then the user level and the
    ''' profile level.
    ''' </summary>
    Private Sub FillUserProfileLevel()

        cboUserProfileLevel.Items.Clear()
        cboUserProfileLevel.Items.Add("")
        cboUserProfileLevel.Items.Add(LEVEL_USER)
        cboUserProfileLevel.Items.Add(LEVEL_PROFILE)
    End Sub

    Private Sub FillBroadCastModes()

        cboUCBroadcastMode.Items.Clear()
        cboUCBroadcastMode.Items.Add("TCP")
        cboUCBroadcastMode.Items.Add("UDP")
        cboUCBroadcastMode.Items.Add("MULTICAST")
    End Sub

    ''' <summary>
    ''' The comparison is trimmed and case-insensitive. Choosing one level blanks the other level's
    ''' fields, so a record never carries both a user and a profile id from the screen. The blank
    ''' choice clears both and hides both panels.
    ''' </summary>
    Private Sub cboUserProfileLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUserProfileLevel.SelectedIndexChanged
        If cboUserProfileLevel.Text.Trim.ToUpper = LEVEL_USER.ToUpper Then

            txtprofile.Text = ""
            txtUCPFId.Text = ""
            pnlProfile.Visible = False
            pnlBackOfficeID.Visible = True

        ElseIf cboUserProfileLevel.Text.Trim.ToUpper = LEVEL_PROFILE.ToUpper Then
            txtUSBackOfficeId.Text = ""
            txtUSLOGINID.Text = ""
            txtUCUsId.Text = ""
            pnlBackOfficeID.Visible = False
            pnlProfile.Visible = True
        Else
            txtUSBackOfficeId.Text = ""
            txtUSLOGINID.Text = ""
            txtUCUsId.Text = ""
            txtprofile.Text = ""
            txtUCPFId.Text = ""
            pnlBackOfficeID.Visible = False
            pnlProfile.Visible = False
        End If

    End Sub

    Private Sub UserConfigurationDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Restricts keystrokes in the broadcast IP box through the shared numeric key handler.
        AddHandler txtUCBroadCastIP.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub

    ''' <summary>
    ''' The search form is modal here, so this handler blocks until ReceiveSelectedUser has hidden
    ''' it. The host form is hidden before the dialog opens and is shown again in that handler's
    ''' Finally block.
    ''' </summary>
    Private Sub btnUserSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserSearch.Click

        If mobjFrmUserSearch.IsDisposed Then
            mobjFrmUserSearch = New Search.frmUserSearch
            AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        End If

        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Clear()
        mobjGetControlParent.Visible = False
        mobjFrmUserSearch.ShowDialog()

    End Sub

    ''' <summary>
    ''' Unlike the user search, this form is shown modeless. When the host is an MDI child, the form
    ''' is made a sibling under the same MDI parent, and control returns at once while the host
    ''' stays hidden until ReceiveSelectedProfile runs.
    ''' </summary>
    Private Sub btnProfileSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProfileSearch.Click

        mobjFrmProfileSearch.MultiSelect = False
        mobjFrmProfileSearch.Clear()
        If mblnMDIChild Then
            mobjFrmProfileSearch.MdiParent = mobjGetControlParent.MdiParent
        End If
        mobjGetControlParent.Visible = False
        mobjFrmProfileSearch.Show()

    End Sub
    ''' <summary>
    ''' Single-select mode means only the first item matters. VB Collection indexing is 1-based, so
    ''' Item(1) is that first selection. An empty or missing selection leaves the fields untouched,
    ''' but the Finally block still hides the search form and restores the host.
    ''' </summary>
    Private Sub ReceiveSelectedProfile(ByVal sender As Object, ByVal e As Search.ProfileSearchEventArgs)
        Try
            If e IsNot Nothing AndAlso e.Profiles IsNot Nothing Then
                Dim lobjCollProfiles As Collection = e.Profiles

                If lobjCollProfiles.Count > 0 Then

                    Dim lobjProfile As Search.SearchedProfile

                    lobjProfile = lobjCollProfiles.Item(1)

                    txtprofile.Text = lobjProfile.ProfileName
                    txtUCPFId.Text = lobjProfile.ProfileId

                End If
            End If
        Catch ex As Exception
            mobjGetControlParent.Cursor = Windows.Forms.Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, "", MY_TITLE, CommonDialog.CustomDialogIcons.Error)
        Finally
            If sender IsNot Nothing Then
                ' sender is typed Object, so Hide is resolved by late binding on the search form
                ' that raised the event.
                sender.Hide()
            End If
            If mobjGetControlParent IsNot Nothing Then
                mobjGetControlParent.Visible = True
            End If
            mobjGetControlParent.Cursor = Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as ReceiveSelectedProfile: the first selected user fills the back-office id, the
    ''' login id and the hidden user id box. The host is restored whether or not a user was chosen
    ''' or an error occurred.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        Try
            If e IsNot Nothing AndAlso e.Users IsNot Nothing Then
                Dim lobjCollUsers As Collection = e.Users

                If lobjCollUsers.Count > 0 Then

                    Dim lobjUser As Search.SearchedUser

                    lobjUser = lobjCollUsers.Item(1)


                    txtUSBackOfficeId.Text = lobjUser.BackOfficeId
                    txtUSLOGINID.Text = lobjUser.LoginId
                    txtUCUsId.Text = lobjUser.Id


                End If
            End If
        Catch ex As Exception
            mobjGetControlParent.Cursor = Windows.Forms.Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, "", MY_TITLE, CommonDialog.CustomDialogIcons.Error)
        Finally
            If sender IsNot Nothing Then
                sender.Hide()
            End If
            If mobjGetControlParent IsNot Nothing Then
                mobjGetControlParent.Visible = True
            End If
            mobjGetControlParent.Cursor = Windows.Forms.Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Recursive walk over panels and group boxes that copies each editable control into the data
    ''' row of mobjRecordHelper. The column name is the control name without its first three
    ''' characters; for example, txtUCBroadCastIP writes column UCBroadCastIP. Amount-tagged and
    ''' percentage-tagged text is multiplied by its factor, an empty value stays empty, and an
    ''' untagged box is sent as trimmed text. Check boxes become YESNO_Y or YESNO_N. Any exception
    ''' for one control, such as non-numeric text in an amount box, skips only that control's write.
    ''' </summary>
    Private Sub FillValuesFromControl(ByRef pobjControls As System.Windows.Forms.Control.ControlCollection)

        Dim lstrFieldValue As String
        lstrFieldValue = ""

        For Each lobjControl As Control In pobjControls

            Try
                If lobjControl.GetType().ToString = TYPE_TEXT_BOX Then
                    If DirectCast(lobjControl, TextBox).Tag = AMOUNT_TAG Then
                        If lobjControl.Text.Trim.Length > 0 Then
                            lstrFieldValue = Convert.ToDouble(lobjControl.Text.Trim()) * AMOUNT_FACTOR
                        Else
                            lstrFieldValue = ""
                        End If
                    ElseIf DirectCast(lobjControl, TextBox).Tag = PERCENTAGE_TAG Then
                        If lobjControl.Text.Trim.Length > 0 Then
                            lstrFieldValue = CType(lobjControl.Text.Trim(), Double) * PERCENTAGE_FACTOR
                        Else
                            lstrFieldValue = ""
                        End If
                    ElseIf DirectCast(lobjControl, TextBox).Tag = "" Then
                        lstrFieldValue = lobjControl.Text.Trim()
                    End If
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3), lstrFieldValue)
                End If

                If lobjControl.GetType().ToString = TYPE_DATE_TIME_PICKER Then
                    ' Dates are stored as text in CUSTOM_DATE_FORMAT, the same format
                    ' SetDateControlValue must accept when the record is loaded.
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3), Format(CType(lobjControl, DateTimePicker).Value, CUSTOM_DATE_FORMAT))
                End If

                If lobjControl.GetType().ToString = TYPE_CHECK_BOX Then
                    If CType(lobjControl, CheckBox).Checked Then
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3), YESNO_Y)
                    Else
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3), YESNO_N)
                    End If

                End If

                If lobjControl.GetType().ToString = TYPE_COMBO_BOX Then
                    lstrFieldValue = CType(lobjControl, ComboBox).Text.Trim
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3), lstrFieldValue)
                End If

                If lobjControl.GetType().ToString = TYPE_PANEL OrElse lobjControl.GetType().ToString = TYPE_GROUP_BOX Then
                    FillValuesFromControl(lobjControl.Controls)
                End If

            Catch ex As Exception
            End Try
        Next


    End Sub

    ''' <summary>
    ''' Inverse of FillValuesFromControl, reading the data row by the same prefix-stripped names.
    ''' Amount and percentage values are divided by their factors, except "" and "0", which are
    ''' shown as stored. A check box is ticked only for YESNO_Y; any other value, including Nothing,
    ''' clears it. Errors on a control are swallowed, so an unparsable field leaves that control as
    ''' it was.
    ''' </summary>
    Private Sub FillConrolsWithValues(ByRef pobjControls As System.Windows.Forms.Control.ControlCollection)
        Dim lstrFieldValue As String

        For Each lobjControl As Control In pobjControls

            Try

                If lobjControl.GetType().ToString = TYPE_TEXT_BOX Then
                    lstrFieldValue = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                    If (lobjControl.Tag = AMOUNT_TAG And ((lstrFieldValue <> "") And (lstrFieldValue <> "0"))) Then
                        lobjControl.Text = Convert.ToDouble(lstrFieldValue) / AMOUNT_FACTOR
                    ElseIf (lobjControl.Tag = PERCENTAGE_TAG And ((lstrFieldValue <> "") And (lstrFieldValue <> "0"))) Then
                        lobjControl.Text = Convert.ToDouble(lstrFieldValue) / PERCENTAGE_FACTOR
                    Else
                        lobjControl.Text = lstrFieldValue
                    End If

                End If

                If lobjControl.GetType().ToString = TYPE_DATE_TIME_PICKER Then
                    SetDateControlValue(lobjControl, mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3)))
                End If

                If lobjControl.GetType().ToString = TYPE_CHECK_BOX Then
                    lstrFieldValue = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                    If lstrFieldValue IsNot Nothing AndAlso lstrFieldValue = YESNO_Y Then
                        CType(lobjControl, CheckBox).Checked = True
                    Else
                        CType(lobjControl, CheckBox).Checked = False
                    End If

                End If

                If lobjControl.GetType().ToString = TYPE_COMBO_BOX Then
                    lstrFieldValue = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                    ' Sets the combo text rather than the index, so a stored value missing from
                    ' the list still shows as text.
                    CType(lobjControl, ComboBox).Text = lstrFieldValue

                End If

                If lobjControl.GetType().ToString = TYPE_PANEL OrElse lobjControl.GetType().ToString = TYPE_GROUP_BOX Then
                    FillConrolsWithValues(lobjControl.Controls)
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click


        ' Empty id and row-state boxes mean a new record, so a blank record is built from the
        ' current controls. Otherwise the helper loaded by SetUserConfigurationDetails is reused,
        ' which keeps columns such as the row state that the controls echo back.
        If Me.txtUCId.Text.Trim = "" AndAlso Me.txtUCROWSTATE.Text.Trim = "" Then
            mobjRecordHelper = New RecordSplitter.RecordHelper(MakeDataString())
        End If

        FillValuesFromControl(Me.Controls)

        ' Column names and values come from the header row and the data row of the same helper, so
        ' they line up index by index. Preserve keeps the existing entries and adds trailing slots
        ' that stay Nothing.
        Dim lstrColumn() As String = mobjRecordHelper.getRecord(ROW_COLUMN_NAME)
        Dim lstrValues() As String = mobjRecordHelper.getRecord(ROW_DATA_START)

        ReDim Preserve lstrColumn(lstrColumn.Length + 2)
        ReDim Preserve lstrValues(lstrValues.Length + 2)

        Dim strResult As String

        Try
            strResult = mobjGetDataFromServer.GetDataFromServer(SERVLET_NAME_EDIT_USERCONFIGURATION, lstrColumn, lstrValues, False, Nothing)
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Error)

            Return
        End Try

        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        lobjRecordHelper = New RecordSplitter.RecordHelper(strResult)

        ' In the reply, field (0,0) is the status and 0 means success. Field (0,1) is the message
        ' shown to the user in both outcomes.
        If (lobjRecordHelper.getField(0, 0) = 0) Then
            CommonDialog.MyMessage.Show(lobjRecordHelper.getField(0, 1).ToString, "", MY_TITLE, CommonDialog.CustomDialogIcons.Information)

            ResetControls(Me.Controls)

            ' With a calling form, the host closes and the caller is re-shown, but only when the
            ' caller's base type matches TYPE_FORM. Any attached list is then refreshed. Without a
            ' calling form, the record is reloaded from the server to show the saved state.
            If mobjCallingForm IsNot Nothing Then
                mobjGetControlParent.Close()
                If mobjCallingForm.GetType().BaseType.FullName = TYPE_FORM Then
                    mobjCallingForm.Visible = True
                End If
                If mobjListUserConfiguration IsNot Nothing Then
                    mobjListUserConfiguration.FillListView()
                End If
            Else
                SetUserConfigurationDetails()
            End If
        Else
            CommonDialog.MyMessage.Show(lobjRecordHelper.getField(0, 1).ToString, "", MY_TITLE, CommonDialog.CustomDialogIcons.Information)
        End If

    End Sub

    ''' <summary>
    ''' Loads the record for the current Id, UserId and ProfileId. The arrays have six slots; only
    ''' the first three are filled, and the rest are passed as Nothing. A non-zero status blanks the
    ''' id and row-state boxes, so the next save takes the new-record path in btnSave_Click. The
    ''' caller-supplied defaults and the level lock are applied after the fill, so they override any
    ''' loaded values.
    ''' </summary>
    Public Sub SetUserConfigurationDetails()

        Dim lstrColumns(5) As String
        Dim lstrValue(5) As String
        Dim strResult As String
        strResult = ""

        ResetControls(Me.Controls)

        lstrColumns(0) = f_Id
        lstrValue(0) = mstrUCId

        lstrColumns(1) = f_UsId
        lstrValue(1) = mstrUserId

        lstrColumns(2) = f_PFId
        lstrValue(2) = mstrProfileId

        Try
            strResult = mobjGetDataFromServer.GetDataFromServer(SERVLET_NAME_PREEDIT_USERCONFIGURATION, lstrColumns, lstrValue, False, Nothing)
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", MY_TITLE, CommonDialog.CustomDialogIcons.Error)
            Return
        End Try
        mobjRecordHelper = New RecordSplitter.RecordHelper(strResult)

        ' Convert.ToInt16 throws if the status field is not numeric, and that exception is not
        ' caught here.
        If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) = 0 Then
            FillConrolsWithValues(Me.Controls)
        Else
            txtUCId.Text = ""
            txtUCROWSTATE.Text = ""
            ResetControls(Me.Controls)
        End If

        SetDefaultValues()

        SetUserProfileLevel()
    End Sub

    ''' <summary>
    ''' The level is inferred from whichever id field now holds text, checking profile first. The
    ''' lock then depends only on the ids the caller passed in: a fixed profile or user disables the
    ''' level choice and that side's inputs, and with neither set everything is re-enabled.
    ''' </summary>
    Private Sub SetUserProfileLevel()

        If txtprofile.Text.Trim <> "" Then
            cboUserProfileLevel.Text = LEVEL_PROFILE
        ElseIf txtUSBackOfficeId.Text.Trim <> "" Then
            cboUserProfileLevel.Text = LEVEL_USER
        End If
        If Not mstrProfileId Is Nothing AndAlso mstrProfileId.Trim <> "" Then
            cboUserProfileLevel.Enabled = False
            pnlProfile.Enabled = False
        ElseIf Not mstrUserId Is Nothing AndAlso mstrUserId.Trim <> "" Then
            cboUserProfileLevel.Enabled = False
            EnableBackOfficeId(False)
        Else
            cboUserProfileLevel.Enabled = True
            pnlProfile.Enabled = True
            EnableBackOfficeId(True)
        End If


    End Sub


    ''' <summary>
    ''' The text box and its search button are toggled together, so a locked user cannot be changed
    ''' by typing or by picking.
    ''' </summary>
    Private Sub EnableBackOfficeId(ByVal pblnEnableDesable As Boolean)
        txtUSBackOfficeId.Enabled = pblnEnableDesable
        btnUserSearch.Enabled = pblnEnableDesable
    End Sub
    ''' <summary>
    ''' Pushes the caller-supplied profile or user into the fields and locks the level. Profile wins
    ''' when both are set. With neither set, nothing is changed.
    ''' </summary>
    Private Sub SetDefaultValues()

        If Not mstrProfileId Is Nothing AndAlso mstrProfileId.Trim <> "" Then
            cboUserProfileLevel.Text = LEVEL_PROFILE

            txtprofile.Text = mstrProfileName
            txtUCPFId.Text = mstrProfileId

            cboUserProfileLevel.Enabled = False
            pnlProfile.Visible = True
            pnlProfile.Enabled = False
            EnableBackOfficeId(False)
        ElseIf Not mstrUserId Is Nothing AndAlso mstrUserId.Trim <> "" Then
            cboUserProfileLevel.Text = LEVEL_USER
            txtUCUsId.Text = mstrUserId

            txtUSBackOfficeId.Text = mstrUSBackofficeId
            txtUSLOGINID.Text = mstrUSLoginId
            pnlProfile.Visible = False
            pnlBackOfficeID.Visible = True

            EnableBackOfficeId(False)
        End If

    End Sub

    ''' <summary>
    ''' Clears text boxes, check boxes, list box selections and combo selections, recursing into
    ''' panels and group boxes. Setting a combo's SelectedIndex to -1 fires
    ''' cboUserProfileLevel_SelectedIndexChanged, which hides both panels.
    ''' </summary>
    Private Sub ResetControls(ByRef pobjControl As System.Windows.Forms.Control.ControlCollection)
        For Each lobjControl As Control In pobjControl
            If lobjControl.GetType().ToString = TYPE_TEXT_BOX Then
                lobjControl.Text = ""
            End If
            If lobjControl.GetType().ToString = TYPE_LIST_BOX Then
                CType(lobjControl, ListBox).ClearSelected()
            End If
            If lobjControl.GetType().ToString = TYPE_CHECK_BOX Then
                CType(lobjControl, CheckBox).Checked = False
            End If
            If lobjControl.GetType().ToString = TYPE_COMBO_BOX Then
                CType(lobjControl, ComboBox).SelectedIndex = -1
            End If
            If lobjControl.GetType().ToString = TYPE_GROUP_BOX Then
                ResetControls(lobjControl.Controls)
            End If
            If lobjControl.GetType().ToString = TYPE_PANEL OrElse lobjControl.GetType().ToString = TYPE_GROUP_BOX Then
                ResetControls(lobjControl.Controls)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Unchecking also blanks both chart IP boxes, so the next save sends them empty rather than
    ''' keeping stale addresses.
    ''' </summary>
    Private Sub chkUCShowCharts_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUCShowCharts.CheckedChanged

        If chkUCShowCharts.Checked = True Then
            txtUCChartsServerIP.Enabled = True
            txtUCChartsBroadcastIP.Enabled = True
        ElseIf chkUCShowCharts.Checked = False Then
            txtUCChartsServerIP.Enabled = False
            txtUCChartsBroadcastIP.Enabled = False

            txtUCChartsServerIP.Text = ""
            txtUCChartsBroadcastIP.Text = ""

        End If

    End Sub

    ''' <summary>
    ''' Builds a blank record string for a new configuration. Rows are separated by "~", and each
    ''' field is followed by "|". It starts with a "0|" status row, then a "1|" row, then column
    ''' names, then an equal number of empty values. For example, two top-level boxes txtUCId and
    ''' cboUCBroadcastMode give "0||~1|~UCId|UCBroadcastMode|~||". Only one level of nesting is
    ''' scanned, and nested date pickers and list boxes are not included.
    ''' </summary>
    Private Function MakeDataString() As String
        Dim lstrColumn As String = ""
        Dim lstrValue As String = ""

        For Each lobjControl As Control In Me.Controls
            If lobjControl.GetType().ToString = TYPE_TEXT_BOX OrElse lobjControl.GetType().ToString = TYPE_DATE_TIME_PICKER OrElse lobjControl.GetType().ToString = TYPE_COMBO_BOX OrElse lobjControl.GetType().ToString = TYPE_CHECK_BOX OrElse lobjControl.GetType().ToString = TYPE_LIST_BOX Then
                lstrColumn = lstrColumn & lobjControl.Name.ToString.Substring(3) & "|"
                lstrValue = lstrValue & "|"
            End If

            If lobjControl.GetType().ToString = TYPE_PANEL OrElse lobjControl.GetType().ToString = TYPE_GROUP_BOX Then
                For Each lobjSubControl As Control In lobjControl.Controls
                    If lobjSubControl.GetType().ToString = TYPE_TEXT_BOX OrElse lobjSubControl.GetType().ToString = TYPE_COMBO_BOX OrElse lobjSubControl.GetType().ToString = TYPE_CHECK_BOX Then
                        lstrColumn = lstrColumn & lobjSubControl.Name.ToString.Substring(3) & "|"
                        lstrValue = lstrValue & "|"

                    End If
                Next
            End If
        Next

        Return "0||~1|~" & lstrColumn & "~" & lstrValue
    End Function

    ''' <summary>
    ''' With a calling form, edits are discarded and control returns to that caller. Otherwise the
    ''' record is reloaded from the server, which undoes unsaved changes in place.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If mobjCallingForm IsNot Nothing Then
            ResetControls(Me.Controls)
            mobjGetControlParent.Close()
            If mobjCallingForm.GetType().BaseType.FullName = TYPE_FORM Then
                mobjCallingForm.Visible = True
            End If
        Else
            SetUserConfigurationDetails()
        End If
    End Sub

    ''' <summary>
    ''' Runs whenever the control is placed on or moved to a form. btnSave is made the form's Enter
    ''' button and btnCancel its Esc button only if the form has none yet. Existing buttons are
    ''' removed only when they are these ones and the matching Use flag is off. Buttons are matched
    ''' by window handle, and reading Handle creates the handle if it does not exist yet.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Me.ParentForm IsNot Nothing Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then
                    Me.ParentForm.AcceptButton = btnSave
                End If
            ElseIf CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = btnSave.Handle.ToInt32 Then
                If Not mblnUseAcceptButton Then
                    Me.ParentForm.AcceptButton = Nothing
                End If
            End If

            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then
                    Me.ParentForm.CancelButton = btnCancel
                End If
            ElseIf CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = btnCancel.Handle.ToInt32 Then
                If Not mblnUseCancelButton Then
                    Me.ParentForm.CancelButton = Nothing
                End If
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub

#End Region

End Class
