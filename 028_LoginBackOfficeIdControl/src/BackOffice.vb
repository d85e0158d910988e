' A WinForms user control that lets the operator choose the account (back-office id) an action
' applies to, either from a searchable combo of sub-users or from a single text box. Login details
' arrive through the shared User.LoginDetailsChanged event or the LoginDetails property and are
' copied into fields by the parameterised SetAccount. That method then calls the parameterless
' SetAccount, which picks the visible editor and fills the combo. Typing in the combo calls
' SearchUser, which queries the User object at once or, when TotalUserCount exceeds
' AllowedMaxUsers, after a timer delay. Results return through the SearchedUsers event and are
' marshalled to the UI thread before the list is rebuilt. The two show flags must stay in step
' with the visible editor, because every value getter reads them to decide where its answer comes
' from.
#Region " Imports "

Imports Utilities
Imports System.Threading
Imports Utilities.UtilitiesHelper
Imports Infrastructure
Imports Constants.UserBean

Imports GUI.cmpEnumConstants
Imports GUI.Screen_Names
Imports GUI.Section_Names
#End Region
Public Class BackOffice

#Region " Instance Variables "

    ''' <summary>
    ''' Copies of the login values last passed to the parameterised SetAccount; the parameterless
    ''' SetAccount and ResetControlDisplay read them to rebuild the layout.
    ''' </summary>
    Private mstrUserType As String
    Private mblnHasSubUsers As Boolean
    Private mintNumberOfSubUsers As Integer
    Private mstrUserBackOfficeId As String
    Private mintUserId As Integer
    Private mblnCheckInstrumentFlag As Boolean

    ''' <summary>
    ''' Full result sets kept so the combo can be refilled: sub-users by SetAccount, institutional
    ''' clients by SearchInstitutionalClientsOnly.
    ''' </summary>
    Private mobjSubUserDetailsForSmartSearch() As UserDetails
    Private mobjInstitutionalClientsForSmartSearch() As UserDetails


    Private mobjConnection As Finisar.SQLite.SQLiteConnection
    ''' <summary>
    ''' Created fresh on each parameterised SetAccount call; searches and back-office lookups all go
    ''' through it, so they fail until LoginDetails has been set with a non-null value.
    ''' </summary>
    Private mobjUser As User
    Private mstrSubUserIds() As String
    ''' <summary>
    ''' Text of the last search sent. SearchSubUsers compares it case-insensitively with the combo
    ''' text to skip repeating the same query.
    ''' </summary>
    Private mstrSearchString As String = ""
    ''' <summary>
    ''' When True, SetAccount puts an empty first entry in the combo before the sub-users.
    ''' </summary>
    Friend mblnAddBlank As Boolean
    Private mstrMessage As String
    Public Event cboBackofficeSelectedIndexChanged()
    Public Event txtBackofficeLostFocus()
    Public Event BackOfficeLostFocus()
    Public Event BackOfficeIdChanged()
    ''' <summary>
    ''' Starts True, and SetAccount resets it to True before each layout. Every branch that shows
    ''' the combo or an editable text box sets it False, so the read-only own-account layout is the
    ''' main case that keeps it True.
    ''' </summary>
    Private mblnIsNormalUser As Boolean = True
    ''' <summary>
    ''' Exactly one of these two flags is True once a layout has been applied. SubUserLoginId,
    ''' MyTextData and the other getters use them instead of control visibility to choose between
    ''' combo and text box.
    ''' </summary>
    Private mblnShowTxtBackOfficeId As Boolean
    Private mblnShowCboBackOfficeId As Boolean
    Private mobjUtilityLoginDetails As UtilityLoginDetails
    Private mblnBackOfficeLostFocus As Boolean
    Private mblnShowAccountPrefix As Boolean
    ''' <summary>
    ''' Shared across all instances. When True, SearchSubUsers re-runs the fetch even if the text
    ''' has not changed since the last search.
    ''' </summary>
    Public Shared IS_DMA As Boolean


    Private mstrCurrentDMABroker As String
    ''' <summary>
    ''' The setter also forwards the value to the current User object, if one exists. The
    ''' parameterised SetAccount copies it into each new User, so the broker survives a login
    ''' change.
    ''' </summary>
    Public Property CurrentDMA_Broker() As String
        Get
            Return mstrCurrentDMABroker
        End Get
        Set(ByVal value As String)
            mstrCurrentDMABroker = value
            If mobjUser IsNot Nothing Then
                mobjUser.CurrentDMA_Broker = value
            End If

        End Set
    End Property

    ''' <summary>
    ''' One-shot flag set by UserAlert. The next SetTxtBackOfficeId call replaces its value with the
    ''' login id and clears the flag.
    ''' </summary>
    Public blnAlertMsg As Boolean = False
#End Region

#Region "Shared"
    ''' <summary>
    ''' Shared by every instance, so setting AccountPrefix affects all controls. ShowAccountPrefix
    ''' ignores its value while this is blank.
    ''' </summary>
    Private Shared mstrAccountPrefix As String = ""
    Private Shared mstrOrderEntryAccountPrefix As String = ""
    Public Shared ShowOrderEntryAccountPrfix As Boolean = False
    Public Shared IVRS_Configured As Boolean = False
#End Region

#Region " IVR "
    ''' <summary>
    ''' Raised by the IVRS_LoginId setter. Each control that has had LoginDetails assigned is
    ''' subscribed and switches to text mode showing the new id.
    ''' </summary>
    Private Shared Event IVRS_UserChanged(ByVal pstrUserLoginID As String)
    Private Shared lstrIVRS_UserLoginId As String = ""
    Public Shared Property TotalUserCount As Long
    Public Shared Property AllowedMaxUsers As Long

#End Region

    Private mblnSearchInstitutionalClientsOnly As Boolean

    Public Sub New()

        MyBase.New()

        InitializeComponent()
        ' Sizes the children to the control before any layout, since the Resize handler has not
        ' yet fired.
        BackOffice_Resize(Me, EventArgs.Empty)
        ' Removing before adding keeps a single subscription to the shared event. The Disposed
        ' handler removes it again, because a shared event keeps the control reachable and would
        ' keep calling it after disposal.
        RemoveHandler User.LoginDetailsChanged, AddressOf HandleLoginDetailsChanged
        AddHandler User.LoginDetailsChanged, AddressOf HandleLoginDetailsChanged
    End Sub
    Public IS_INOrderEntryPanel As Boolean
#Region "IVR"
    Public Shared Property IVRS_LoginId() As String
        Get
            Return lstrIVRS_UserLoginId
        End Get
        Set(ByVal value As String)
            lstrIVRS_UserLoginId = value
            ' Raised on the caller's thread, with no marshalling onto each control's UI thread.
            RaiseEvent IVRS_UserChanged(value)
        End Set
    End Property


    Private Property MyBackOfficeId() As String
        Get
            ' Trimmed on read, so callers never see leading or trailing blanks. The setter writes
            ' the raw value.
            Return txtBackOfficeId.Text.Trim()
        End Get
        Set(ByVal value As String)
            Try
                txtBackOfficeId.Text = value
            Catch ex As Exception
                Logger.WriteLog("Error in MyBackOfficeId : " & ex.Message)
            End Try
        End Set
    End Property
#End Region

    Public Property LoginDetails() As UtilityLoginDetails
        Get
            Return mobjUtilityLoginDetails
        End Get
        Set(ByVal value As UtilityLoginDetails)
            ' Remove-then-add keeps exactly one IVRS subscription per control, even though this
            ' setter runs on every login change.
            RemoveHandler IVRS_UserChanged, AddressOf IVRSUserChanged
            AddHandler IVRS_UserChanged, AddressOf IVRSUserChanged
            mobjUtilityLoginDetails = value
            ' A null value is stored but leaves the current layout and combo contents untouched.
            If mobjUtilityLoginDetails IsNot Nothing Then
                SetAccount(mobjUtilityLoginDetails.UserType, mobjUtilityLoginDetails.HasSubUsers, mobjUtilityLoginDetails.NumberOfSubUsers, mobjUtilityLoginDetails.UserBackOfficeId, mobjUtilityLoginDetails.SubUserIds, mobjUtilityLoginDetails.UserId, mobjUtilityLoginDetails.SubUserDetailsForSmartSearch, mobjUtilityLoginDetails.InstitutionalClients)
            End If
        End Set
    End Property

    Public ReadOnly Property NormalUser() As Boolean
        Get
            Return mblnIsNormalUser
        End Get
    End Property

    Public WriteOnly Property BlankAllowInCombo() As Boolean
        Set(ByVal value As Boolean)
            mblnAddBlank = value
        End Set
    End Property

    Public Property UserId() As Integer
        Get
            Return mintUserId
        End Get
        Set(ByVal value As Integer)
            mintUserId = value
        End Set
    End Property


    Public ReadOnly Property SubUserLoginId() As String
        Get
            If mblnShowCboBackOfficeId = True Then
                ' Combo mode reads the selected sub-user from the combo. Text mode returns the
                ' trimmed text box contents.
                Return cboBackOfficeId.MySubUserLoginIdValue
            Else
                Return MyBackOfficeId
            End If
        End Get

    End Property

    Public ReadOnly Property MyTextData() As String
        Get
            If mblnShowCboBackOfficeId = True Then
                Return cboBackOfficeId.Text
            Else
                Return MyBackOfficeId
            End If
        End Get
    End Property

    Public ReadOnly Property SubUserBackOfficeId() As String
        Get
            If mblnShowCboBackOfficeId = True Then
                Return cboBackOfficeId.MySubUserBackOfficeIdValue
            Else
                ' Both branches return the same text box value, whether or not the panel is
                ' enabled. An empty string comes back only when neither show flag is set.
                If mblnShowTxtBackOfficeId And Not pnlTextBox.Enabled Then
                    Return MyBackOfficeId
                ElseIf mblnShowTxtBackOfficeId And pnlTextBox.Enabled Then
                    Return MyBackOfficeId
                End If
            End If
            Return ""
        End Get
    End Property

    Public ReadOnly Property SubUserDetail() As String
        Get
            If mblnShowCboBackOfficeId = True Then
                Return cboBackOfficeId.MySubUserLoginDetails
            Else
                If mblnShowTxtBackOfficeId And Not pnlTextBox.Enabled Then
                    Return MyBackOfficeId
                ElseIf mblnShowTxtBackOfficeId And pnlTextBox.Enabled Then
                    Return MyBackOfficeId
                End If
            End If
            Return ""
        End Get
    End Property

    Public ReadOnly Property SubSelectedUserID() As Long
        Get
            If mblnShowCboBackOfficeId = True Then
                Return cboBackOfficeId.MySubUserUserIdValue
            Else
                If mblnShowTxtBackOfficeId And Not pnlTextBox.Enabled Then
                    Return UserId
                ElseIf mblnShowTxtBackOfficeId And pnlTextBox.Enabled Then
                    Return UserId
                End If
            End If
            ' For a Long, Nothing evaluates to 0, so callers get 0 when no layout has been
            ' applied.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property SubUserParticipantCode() As String
        Get
            If mblnShowCboBackOfficeId = True Then
                Return cboBackOfficeId.MySubUserParticipantCode
            End If
            Return ""
        End Get
    End Property

    Public ReadOnly Property Message() As String
        Get
            Return mstrMessage
        End Get
    End Property

    Public WriteOnly Property SetBackOfficeText() As String

        Set(ByVal value As String)
            ' Clearing the selection first stops a selected item from overriding the text assigned
            ' next.
            cboBackOfficeId.SelectedItem = Nothing
            cboBackOfficeId.Text = value

        End Set
    End Property

    Public WriteOnly Property SetTxtBackOfficeId() As String

        Set(ByVal value As String)

            ' For logins whose sub-users carry back-office ids, the value goes into the combo
            ' instead. When it is non-blank, not matched to a known user (user id 0) and not
            ' "BROKER", it is looked up by back-office id and then selected or added. The property
            ' then exits without switching to text mode.
            If LoginDetails IsNot Nothing Then
                If LoginDetails.HasSubUsers = True Then
                    If LoginDetails.SubUserBackOfficeIds IsNot Nothing AndAlso LoginDetails.SubUserBackOfficeIds.Length > 0 Then
                        cboBackOfficeId.SelectedItem = Nothing
                        cboBackOfficeId.Text = value
                        If Not String.IsNullOrWhiteSpace(cboBackOfficeId.Text) AndAlso cboBackOfficeId.MySubUserUserIdValue = 0 AndAlso cboBackOfficeId.Text <> "BROKER" Then
                            SearchUserWithBackOfficeIdAS(cboBackOfficeId.Text)
                        End If
                        Exit Property
                    End If
                End If
            End If

            ' Falls back to the login id when a normal user passes a blank value. For example, ""
            ' becomes LoginDetails.UserLoginId.
            If LoginDetails IsNot Nothing AndAlso mblnIsNormalUser = True AndAlso String.IsNullOrWhiteSpace(value) Then
                value = LoginDetails.UserLoginId
            End If
            If blnAlertMsg Then
                value = LoginDetails.UserLoginId
                blnAlertMsg = False
            End If
            MyBackOfficeId = value
            ' From here on the control is in text mode. The show flags are set alongside
            ' visibility so the getters read the text box.
            pnlTextBox.Visible = True
            cboBackOfficeId.Visible = False
            mblnShowTxtBackOfficeId = True
            mblnShowCboBackOfficeId = False

        End Set
    End Property

    Public ReadOnly Property OFSUserCategory() As String
        Get
            Return cboBackOfficeId.OFSCategory
        End Get
    End Property

    Public ReadOnly Property OFSUserCPCode() As String
        Get
            Return cboBackOfficeId.OFSCPCode
        End Get
    End Property

    Public ReadOnly Property OFSUserCustodianCode() As String
        Get
            Return cboBackOfficeId.OFSCustodianCode
        End Get
    End Property

    Public Shared Property AccountPrefix() As String
        Get
            Return mstrAccountPrefix
        End Get
        Set(ByVal value As String)
            mstrAccountPrefix = value
        End Set
    End Property

    Public Shared Property OrderEntryAccountPrefix() As String
        Get
            Return mstrOrderEntryAccountPrefix
        End Get
        Set(ByVal value As String)
            mstrOrderEntryAccountPrefix = value
        End Set
    End Property

    Public Property ShowAccountPrefix() As Boolean

        Get
            Return mblnShowAccountPrefix
        End Get


        Set(ByVal value As Boolean)
            ' While the shared prefix is blank the value is ignored. Set AccountPrefix before
            ' ShowAccountPrefix, or the flag stays False.
            If mstrAccountPrefix.Trim().Length > 0 Then
                mblnShowAccountPrefix = value
            End If


        End Set
    End Property

    Public Property CheckInstrumentFlag() As Boolean
        Get
            Return mblnCheckInstrumentFlag
        End Get
        Set(ByVal value As Boolean)
            mblnCheckInstrumentFlag = value
        End Set
    End Property

    Public Property SearchInstitutionalClientsOnly() As Boolean
        Get
            Return mblnSearchInstitutionalClientsOnly
        End Get
        Set(ByVal value As Boolean)
            mblnSearchInstitutionalClientsOnly = value
            ' In combo mode the list is replaced by institutional clients, with no blank entry and
            ' no 100-item cap. In text mode the control is enabled and emptied for free entry.
            ' Setting MyBase.Enabled also runs OnEnabledChanged, which enables the combo too.
            If mblnSearchInstitutionalClientsOnly = True Then
                If cboBackOfficeId.Visible = True Then
                    cboBackOfficeId.Items.Clear()
                    If mobjInstitutionalClientsForSmartSearch IsNot Nothing AndAlso mobjInstitutionalClientsForSmartSearch.Length > 0 Then
                        cboBackOfficeId.Items.AddRange(mobjInstitutionalClientsForSmartSearch)
                    End If
                Else
                    MyBase.Enabled = True
                    pnlTextBox.Enabled = True
                    txtBackOfficeId.Enabled = True
                    txtBackOfficeId.Text = ""
                End If
            Else
                ' Turning the filter off rebuilds the normal layout and sub-user list from the
                ' stored login values.
                SetAccount()
            End If
        End Set

    End Property

    Public Function IsIdAvailable() As Boolean
        ' Always cleared and never filled here, so Message reads empty after this call.
        mstrMessage = ""
        ' The combo is checked first. If neither editor is visible, no id counts as available.
        If cboBackOfficeId.Visible Then
            If cboBackOfficeId.Text.Trim().Length > 0 Then
                Return True
            Else
                Return False
            End If
        ElseIf pnlTextBox.Visible Then
            If MyBackOfficeId.Trim().Length > 0 Then
                Return True
            Else
                Return False
            End If
        End If
        Return False
    End Function

    Public WriteOnly Property ResetControlDisplay() As Boolean
        Set(ByVal value As Boolean)
            ' Only True has an effect. The layout is re-applied from the stored user type without
            ' refilling the combo. Both editors are disabled first, so branches that do not
            ' re-enable one, such as a normal user without sub-users, leave it read-only. An
            ' employee without sub-users matches no inner branch and keeps its previous
            ' visibility.
            If value = True Then
                pnlTextBox.Enabled = False
                cboBackOfficeId.Enabled = False
                If mstrUserType = USER_TYPE_NORMAL Or mstrUserType = USER_TYPE_NRI Then
                    If mblnHasSubUsers Then
                        If mintNumberOfSubUsers > 0 Then
                            pnlTextBox.Visible = False
                            cboBackOfficeId.Visible = True
                            cboBackOfficeId.Enabled = True
                            mblnShowTxtBackOfficeId = False
                            mblnShowCboBackOfficeId = True
                        Else
                            pnlTextBox.Visible = True
                            pnlTextBox.Enabled = True
                            cboBackOfficeId.Visible = False
                            mblnShowTxtBackOfficeId = True
                            mblnShowCboBackOfficeId = False
                        End If
                    Else
                        pnlTextBox.Visible = True
                        cboBackOfficeId.Visible = False
                        mblnShowTxtBackOfficeId = True
                        mblnShowCboBackOfficeId = False
                    End If
                ElseIf mstrUserType = USER_TYPE_EMPLOYEE Then
                    If mblnHasSubUsers Then
                        If mintNumberOfSubUsers > 0 Then
                            pnlTextBox.Visible = False
                            mblnShowTxtBackOfficeId = False
                            mblnShowCboBackOfficeId = True
                            mblnIsNormalUser = False
                            cboBackOfficeId.Visible = True
                            cboBackOfficeId.Enabled = True
                        Else
                            pnlTextBox.Visible = True
                            pnlTextBox.Enabled = True
                            mblnIsNormalUser = False
                            cboBackOfficeId.Visible = False
                            mblnShowTxtBackOfficeId = True
                            mblnShowCboBackOfficeId = False
                        End If
                    End If
                ElseIf mstrUserType = USER_TYPE_ADMINISTRATOR Then
                    ' Administrators are routed by sub-user count alone; the has-sub-users flag is
                    ' not checked.
                    If mintNumberOfSubUsers > 0 Then
                        pnlTextBox.Visible = False
                        cboBackOfficeId.Visible = True
                        cboBackOfficeId.Enabled = True
                        mblnShowTxtBackOfficeId = False
                        mblnShowCboBackOfficeId = True
                        mblnIsNormalUser = False
                    Else
                        pnlTextBox.Visible = True
                        pnlTextBox.Enabled = True
                        mblnIsNormalUser = False
                        cboBackOfficeId.Visible = False
                        mblnShowTxtBackOfficeId = True
                        mblnShowCboBackOfficeId = False
                    End If
                End If

            End If
        End Set
    End Property

    Private Sub SetAccount()

        ' Both editors start disabled, and the normal-user flag starts True. Each branch below
        ' enables only the editor it shows, or none, for a read-only display.
        pnlTextBox.Enabled = False
        cboBackOfficeId.Enabled = False
        mblnIsNormalUser = True
        ' IVRS mode, when configured, overrides every user type and shows the IVRS login id in a
        ' disabled text box.
        If IVRS_Configured = False Then
            ' And/AndAlso bind tighter than Or, so this reads as (numeric type equal to normal) Or
            ' (numeric type equal to NRI).
            If mstrUserType IsNot Nothing AndAlso IsNumeric(mstrUserType) AndAlso mstrUserType = USER_TYPE_NORMAL Or mstrUserType IsNot Nothing AndAlso IsNumeric(mstrUserType) AndAlso mstrUserType = USER_TYPE_NRI Then
                If mblnHasSubUsers Then
                    If mintNumberOfSubUsers > 0 Then
                        pnlTextBox.Visible = False
                        cboBackOfficeId.Visible = True
                        cboBackOfficeId.Enabled = True
                        mblnShowTxtBackOfficeId = False
                        mblnShowCboBackOfficeId = True
                        mblnIsNormalUser = False

                        cboBackOfficeId.Items.Clear()
                        If mblnAddBlank Then
                            cboBackOfficeId.Items.Add("")
                        End If
                        ' Lists longer than 100 are capped. The loop adds elements 0 through 100,
                        ' 101 entries, then a text marker. For example, 250 sub-users give 102
                        ' combo items.
                        If mobjSubUserDetailsForSmartSearch.Length <= 100 Then
                            cboBackOfficeId.Items.AddRange(mobjSubUserDetailsForSmartSearch)
                        Else
                            Dim lintElementNumber As Integer
                            For lintElementNumber = 0 To 100
                                cboBackOfficeId.Items.Add(mobjSubUserDetailsForSmartSearch(lintElementNumber))
                            Next
                            cboBackOfficeId.Items.Add("--List Too Big to Show--")
                        End If
                        ' Pre-fills the combo with the shared prefix. The GotFocus handler then
                        ' places the caret after it.
                        If mstrAccountPrefix.Trim().Length > 0 AndAlso mblnShowAccountPrefix Then
                            cboBackOfficeId.Text = mstrAccountPrefix
                        End If

                    Else
                        ' The has-sub-users flag is set but the count is 0, so the user types an
                        ' id freely in an enabled text box.
                        pnlTextBox.Visible = True
                        pnlTextBox.Enabled = True
                        mblnIsNormalUser = False
                        cboBackOfficeId.Visible = False
                        mblnShowTxtBackOfficeId = True
                        mblnShowCboBackOfficeId = False
                    End If
                Else
                    ' With no sub-users, the text box shows the user's own back-office id and
                    ' stays disabled from the start of this method.
                    pnlTextBox.Visible = True
                    MyBackOfficeId = mstrUserBackOfficeId
                    cboBackOfficeId.Visible = False
                    mblnShowTxtBackOfficeId = True
                    mblnShowCboBackOfficeId = False
                End If

            ElseIf mstrUserType IsNot Nothing AndAlso IsNumeric(mstrUserType) AndAlso mstrUserType = USER_TYPE_EMPLOYEE Then
                If mblnHasSubUsers Then
                    If mintNumberOfSubUsers > 0 Then
                        pnlTextBox.Visible = False
                        cboBackOfficeId.Visible = True
                        cboBackOfficeId.Enabled = True
                        mblnShowTxtBackOfficeId = False
                        mblnShowCboBackOfficeId = True
                        mblnIsNormalUser = False

                        cboBackOfficeId.Items.Clear()
                        If mblnAddBlank Then
                            cboBackOfficeId.Items.Add("")
                        End If
                        If mobjSubUserDetailsForSmartSearch.Length <= 100 Then
                            cboBackOfficeId.Items.AddRange(mobjSubUserDetailsForSmartSearch)
                        Else
                            Dim lintElementNumber As Integer
                            For lintElementNumber = 0 To 100
                                cboBackOfficeId.Items.Add(mobjSubUserDetailsForSmartSearch(lintElementNumber))
                            Next
                            cboBackOfficeId.Items.Add("--List Too Big to Show--")
                        End If
                        If mstrAccountPrefix.Trim().Length > 0 AndAlso mblnShowAccountPrefix Then
                            cboBackOfficeId.Text = mstrAccountPrefix
                        End If
                    Else
                        pnlTextBox.Visible = True
                        pnlTextBox.Enabled = True
                        mblnIsNormalUser = False
                        cboBackOfficeId.Visible = False
                        mblnShowTxtBackOfficeId = True
                        mblnShowCboBackOfficeId = False
                    End If
                End If
            ElseIf mstrUserType IsNot Nothing AndAlso IsNumeric(mstrUserType) AndAlso mstrUserType = USER_TYPE_ADMINISTRATOR Then
                If mintNumberOfSubUsers > 0 Then
                    pnlTextBox.Visible = False
                    cboBackOfficeId.Visible = True
                    cboBackOfficeId.Enabled = True
                    mblnShowTxtBackOfficeId = False
                    mblnShowCboBackOfficeId = True
                    mblnIsNormalUser = False

                    cboBackOfficeId.Items.Clear()
                    If mblnAddBlank Then
                        cboBackOfficeId.Items.Add("")
                    End If
                    If mobjSubUserDetailsForSmartSearch.Length <= 100 Then
                        cboBackOfficeId.Items.AddRange(mobjSubUserDetailsForSmartSearch)
                    Else
                        Dim lintElementNumber As Integer
                        ' On the administrator path the cap loop runs 0 to 99, adding 100 entries
                        ' before the marker. For example, 250 sub-users give 101 combo items here.
                        For lintElementNumber = 0 To 99
                            cboBackOfficeId.Items.Add(mobjSubUserDetailsForSmartSearch(lintElementNumber))
                        Next
                        cboBackOfficeId.Items.Add("--List Too Big to Show--")
                    End If
                    If mstrAccountPrefix.Trim().Length > 0 AndAlso mblnShowAccountPrefix Then
                        cboBackOfficeId.Text = mstrAccountPrefix
                    End If
                Else
                    pnlTextBox.Visible = True
                    pnlTextBox.Enabled = True
                    mblnIsNormalUser = False
                    cboBackOfficeId.Visible = False
                    mblnShowTxtBackOfficeId = True
                    mblnShowCboBackOfficeId = False
                End If

            End If
        Else
            pnlTextBox.Visible = True
            MyBackOfficeId = IVRS_LoginId
            cboBackOfficeId.Visible = False
            mblnShowTxtBackOfficeId = True
            mblnShowCboBackOfficeId = False
        End If


        ' Focus goes to whichever editor ended up visible. The text box gets it only when it is
        ' also enabled.
        If cboBackOfficeId.Visible Then
            cboBackOfficeId.Focus()
        ElseIf txtBackOfficeId.Visible AndAlso txtBackOfficeId.Enabled Then
            txtBackOfficeId.Focus()
        End If
    End Sub

    Private Sub SetAccount(ByVal pstrUserType As String, ByVal pblnHasSubUsers As Boolean, ByVal pintNumberOfSubUsers As Integer, ByVal pstrUserBackOfficeId As String, ByVal pstrSubUserIds() As String, ByVal pintUserId As Integer, ByVal pobjSubUserDetailsForSmartSearch() As UserDetails, ByVal pobjInstitutionalClients() As UserDetails)
        ' All login values are stored before the parameterless SetAccount runs, because that
        ' method reads only these fields.
        mstrUserType = pstrUserType
        mblnHasSubUsers = pblnHasSubUsers
        mintNumberOfSubUsers = pintNumberOfSubUsers
        mstrUserBackOfficeId = pstrUserBackOfficeId
        mintUserId = pintUserId
        mobjSubUserDetailsForSmartSearch = pobjSubUserDetailsForSmartSearch
        mobjInstitutionalClientsForSmartSearch = pobjInstitutionalClients

        mstrSubUserIds = pstrSubUserIds
        ' The previous account's text and items are cleared, so nothing from the old login
        ' survives a layout that does not refill them.
        MyBackOfficeId = ""
        cboBackOfficeId.Items.Clear()
        ' A new User per login carries the current DMA broker. Results of its searches reach
        ' HandleSelectedUsers through SearchedUsers.
        mobjUser = New User
        mobjUser.CurrentDMA_Broker = Me.CurrentDMA_Broker
        RemoveHandler mobjUser.SearchedUsers, AddressOf HandleSelectedUsers
        AddHandler mobjUser.SearchedUsers, AddressOf HandleSelectedUsers
        SetAccount()
        If cboBackOfficeId.Visible Then
            cboBackOfficeId.Refresh()
        Else
            txtBackOfficeId.Refresh()
        End If

    End Sub

    Private Sub BackOffice_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.pnlTextBox.Width = Me.Width
        Me.cboBackOfficeId.Width = Me.Width
        Me.txtBackOfficeId.Height = Me.Height
        Me.cboBackOfficeId.Height = Me.Height
    End Sub

    Private Sub HandleLoginDetailsChanged()
        ' Login changes can be raised off the UI thread. Invoke re-enters this method on the UI
        ' thread and blocks the caller until it finishes.
        If Me.InvokeRequired Then
            Dim lobjDelegate As New delBackOfficeControlUpdate(AddressOf HandleLoginDetailsChanged)
            Me.Invoke(lobjDelegate)
        Else
            ' Reloading through the LoginDetails property rebuilds fields and the combo.
            ' ResetControlDisplay then re-applies visibility by user type.
            LoginDetails = User.LoginDetails
            ResetControlDisplay = True
        End If
    End Sub

    Private Sub cboBackOfficeId_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBackOfficeId.SelectedValueChanged
        RaiseEvent BackOfficeIdChanged()
        RaiseEvent cboBackofficeSelectedIndexChanged()
    End Sub

    Private Sub txtBackOfficeId_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBackOfficeId.LostFocus
        ' Re-entrancy guard. If a listener moves focus and triggers LostFocus again while the
        ' events are being raised, the second call does nothing.
        If mblnBackOfficeLostFocus <> True Then
            mblnBackOfficeLostFocus = True
            RaiseEvent txtBackofficeLostFocus()
            RaiseEvent BackOfficeLostFocus()
            mblnBackOfficeLostFocus = False
        End If
    End Sub

    ''' <summary>
    ''' Milliseconds, default 1000. Only timers created after a change use the new value.
    ''' </summary>
    Shared mintUserSearchDelay As Integer = 1000
    Public Shared WriteOnly Property UserSearchDelay As Integer
        Set(ByVal value As Integer)
            mintUserSearchDelay = value
        End Set
    End Property

    Private Sub cboBackOfficeId_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboBackOfficeId.KeyUp


        ' Ignored: codes outside 32–127 other than Backspace (8), any key with a modifier, Shift
        ' (16), Left (37), Right (39), Home (36) and End (35). Typing "a" (65) or Backspace falls
        ' through to SearchUser.
        If ((e.KeyValue < 32 OrElse e.KeyValue > 127) AndAlso e.KeyValue <> 8) OrElse e.Modifiers <> System.Windows.Forms.Keys.None OrElse e.KeyValue = 65536 OrElse e.KeyValue = 16 OrElse e.KeyValue = 37 OrElse e.KeyValue = 39 OrElse e.KeyValue = 36 OrElse e.KeyValue = 35 Then
            ' no user search for modifier, arrow and shift keys
        ElseIf e.KeyValue = 116 Then ' F5 key code
            Exit Sub
        ElseIf e.KeyValue = 38 OrElse e.KeyValue = 40 Then 'Up or Down Arrow Key
            ' Up or Down opens the drop-down instead of searching, so arrow navigation does not
            ' refetch.
            cboBackOfficeId.MaxDropDownItems = 10
            cboBackOfficeId.DropDownWidth = 300
            cboBackOfficeId.DroppedDown = True
        Else
            SearchUser()
        End If
    End Sub

    Public Sub SearchUser()
        Dim lintSelectedIndex As Integer
        ' Large user bases are debounced. The first keystroke sets the in-progress flag, which
        ' hides results, and starts one timer. Later keystrokes find the timer already running and
        ' add nothing. For example, typing "AB" within a second searches once for "AB" when the
        ' timer ticks.
        If TotalUserCount > AllowedMaxUsers Then
            mblnSearchingInProgress = True
            If lobjTimer Is Nothing Then
                lobjTimer = New System.Windows.Forms.Timer()
                lobjTimer.Interval = mintUserSearchDelay
                lobjTimer.Start()
                AddHandler lobjTimer.Tick, AddressOf SearchSubUsers
            End If
        Else
            mblnSearchingInProgress = False
            If mobjUser IsNot Nothing Then
                ' Small user bases query immediately on every accepted keystroke. Results come
                ' back through SearchedUsers.
                mobjUser.FetchUsersForLinq(cboBackOfficeId.Text, mblnSearchInstitutionalClientsOnly, mblnCheckInstrumentFlag)
            End If
            mstrSearchString = cboBackOfficeId.Text
            ' If an item is selected, focus moves to the parent and the index is then restored, so
            ' the selection survives the focus change. Otherwise the caret is put back at the end
            ' of the typed text.
            If (cboBackOfficeId.SelectedIndex >= 0) Then
                cboBackOfficeId.Enabled = True
                lintSelectedIndex = cboBackOfficeId.SelectedIndex
                Me.Parent.Focus()
                cboBackOfficeId.SelectedIndex = lintSelectedIndex
            Else
                cboBackOfficeId.SelectionStart = mstrSearchString.Length
            End If
        End If
    End Sub

    Private mblnSearchingInProgress As Boolean
    Private lobjTimer As System.Windows.Forms.Timer
    Private Sub HandleSelectedUsers(ByVal pobjUsers() As UserDetails)
        If Me.InvokeRequired Then
            ' Bound by method name, so renaming HandleSelectedUsersOnMainThread makes
            ' CreateDelegate fail at run time.
            Dim lobjSelectedUserChangedDelegate As [Delegate] = [Delegate].CreateDelegate(GetType(delHandleUsers), Me, "HandleSelectedUsersOnMainThread")
            If lobjSelectedUserChangedDelegate IsNot Nothing Then
                Dim lobjDelegate As delHandleUsers = CType(lobjSelectedUserChangedDelegate, delHandleUsers)
                ' BeginInvoke followed by polling every 5 ms and EndInvoke makes the raising
                ' thread wait until the UI thread has rebuilt the list.
                Dim lobjResult As IAsyncResult = Me.BeginInvoke(lobjDelegate, New Object() {pobjUsers})
                While Not lobjResult.IsCompleted
                    System.Threading.Thread.Sleep(5)
                End While
                Me.EndInvoke(lobjResult)
            End If
        Else
            HandleSelectedUsersOnMainThread(pobjUsers)
        End If
    End Sub

    Private Sub HandleSelectedUsersOnMainThread(ByVal pobjUsers() As UserDetails)
        ' Results are dropped while a debounced search is pending or the control is hidden.
        If mblnSearchingInProgress = False Then
            If Me.Visible Then
                Try
                    Me.SuspendLayout()
                    cboBackOfficeId.BeginUpdate()
                    ' An empty result closes the drop-down and clears the selection, but keeps the
                    ' old items.
                    If pobjUsers.Length > 0 Then
                        cboBackOfficeId.Items.Clear()
                        ' Large results are capped like SetAccount: 101 users (indexes 0–100) plus
                        ' a marker string.
                        If pobjUsers.Length <= 100 Then
                            cboBackOfficeId.Items.AddRange(pobjUsers)
                        Else
                            Dim lintElementNumber As Integer
                            For lintElementNumber = 0 To 100
                                cboBackOfficeId.Items.Add(pobjUsers(lintElementNumber))
                            Next
                            cboBackOfficeId.Items.Add("--List Too Big to Show--")
                        End If

                        ' The typed text is captured after the refill and written back below when
                        ' no single match is chosen, so the user's input and caret position are
                        ' kept.
                        Dim lstrSearchText As String = cboBackOfficeId.Text
                        cboBackOfficeId.MaxDropDownItems = 10
                        cboBackOfficeId.DropDownWidth = 300
                        If Not String.IsNullOrEmpty(lstrSearchText) Then
                            cboBackOfficeId.DroppedDown = True
                        End If
                        ' A single match is selected and its text highlighted, so the next
                        ' keystroke replaces it.
                        If pobjUsers.Length = 1 Then
                            cboBackOfficeId.SelectedIndex = 0
                            cboBackOfficeId.SelectAll()
                        Else
                            cboBackOfficeId.SelectedIndex = -1
                            cboBackOfficeId.Text = lstrSearchText
                            cboBackOfficeId.SelectionStart = lstrSearchText.Length
                        End If
                    Else
                        cboBackOfficeId.DroppedDown = False
                        cboBackOfficeId.SelectedItem = Nothing
                    End If
                Catch ex As Exception
                End Try
                cboBackOfficeId.EndUpdate()
                Me.ResumeLayout()
            End If
        End If
    End Sub

    Private Sub SearchUserWithBackOfficeIdAS(ByVal pstrBackOfficeId As String)
        ' The id is upper-cased before lookup. If nothing is found, the combo is left unchanged.
        Dim lobjUsers As UserDetails = mobjUser.GetDataWithBackOfficeId(pstrBackOfficeId.ToUpper)
        Dim lintSelectedIndex As Integer
        If Not lobjUsers Is Nothing Then
            ' FindStringExact matches an item's whole text, ignoring case.
            lintSelectedIndex = cboBackOfficeId.FindStringExact(lobjUsers.ToString)

            ' A user not already in the list is added and then selected, so the combo can show an
            ' account outside the current search results.
            If cboBackOfficeId.Items.Count > 0 AndAlso lintSelectedIndex > -1 Then
                cboBackOfficeId.SelectedIndex = lintSelectedIndex
            Else
                cboBackOfficeId.Items.Add(lobjUsers)
                cboBackOfficeId.SelectedItem = lobjUsers
            End If
        End If
    End Sub

    Public Function IsClientExist(ByVal lstrBkOfficeId As String) As Boolean
        Dim lblnStatus As Boolean
        ' Same upper-cased lookup as SearchUserWithBackOfficeIdAS, but reports only whether the
        ' user exists and does not touch the combo.
        Dim lobjUsers As UserDetails = mobjUser.GetDataWithBackOfficeId(lstrBkOfficeId.ToUpper)
        If Not lobjUsers Is Nothing Then
            lblnStatus = True
        Else
            lblnStatus = False
        End If
        Return lblnStatus
    End Function

    Private Sub SearchSubUsers(ByVal sender As Object, ByVal e As EventArgs)
        ' Runs on the timer tick. The in-progress flag is cleared here, inside the sub-user check,
        ' so results delivered after this point are shown.
        If mstrSubUserIds IsNot Nothing AndAlso mstrSubUserIds.Length > 0 Then
            mblnSearchingInProgress = False
            ' The fetch is skipped when the text matches the last search, ignoring case and
            ' surrounding blanks, unless the shared DMA flag forces it.
            If Not mstrSearchString.Trim().ToUpper().Equals(cboBackOfficeId.Text.Trim().ToUpper()) OrElse IS_DMA Then
                mobjUser.FetchUsersForSmartSearch(cboBackOfficeId.Text, mblnSearchInstitutionalClientsOnly, mblnCheckInstrumentFlag)
            End If
            mstrSearchString = cboBackOfficeId.Text.ToUpper()
            cboBackOfficeId.SelectionStart = mstrSearchString.Length
        End If
        ' The timer is always stopped and released, so the next accepted keystroke in SearchUser
        ' creates a fresh one.
        lobjTimer.Stop()
        lobjTimer = Nothing
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)

        MyBase.OnEnabledChanged(e)
        ' The enabled state is pushed to both editors. The text box is greyed when disabled and
        ' white when enabled.
        Me.pnlTextBox.Enabled = MyBase.Enabled
        Me.cboBackOfficeId.Enabled = MyBase.Enabled
        If MyBase.Enabled = False Then
            txtBackOfficeId.BackColor = Color.Gray
        Else
            txtBackOfficeId.BackColor = Color.White
        End If
    End Sub

    Private Sub txtBackOfficeId_TextChanged(sender As Object, e As EventArgs) Handles txtBackOfficeId.TextChanged
        ' Fires on every text change, including programmatic writes through MyBackOfficeId, not
        ' just user edits.
        RaiseEvent BackOfficeIdChanged()
    End Sub

    Private Sub cboBackOfficeId_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBackOfficeId.MouseUp
        Try

            cboBackOfficeId.MaxDropDownItems = 10
            cboBackOfficeId.DropDownWidth = 300
            ' Any click in the combo opens the drop-down at the same size used for search results.
            ' Errors are ignored.
            cboBackOfficeId.DroppedDown = True

        Catch ex As Exception
        End Try
    End Sub

    Private Sub cboBackOfficeId_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBackOfficeId.GotFocus
        If cboBackOfficeId.Visible = True Then
            ' The order-entry panel uses its own shared prefix and switch. Elsewhere the account
            ' prefix is used. For example, a prefix "AB" puts the caret at position 2, after the
            ' prefix.
            If IS_INOrderEntryPanel = True Then
                If ShowOrderEntryAccountPrfix = True AndAlso mstrOrderEntryAccountPrefix.Trim.Length > 0 Then
                    cboBackOfficeId.SelectionStart = mstrOrderEntryAccountPrefix.Length
                End If
            Else
                If mstrAccountPrefix.Trim().Length > 0 AndAlso mblnShowAccountPrefix Then
                    cboBackOfficeId.SelectionStart = mstrAccountPrefix.Length
                End If

            End If
        End If
    End Sub

    Private Sub cboBackOfficeId_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBackOfficeId.LostFocus
        RaiseEvent BackOfficeLostFocus()
    End Sub

    Public WriteOnly Property SetFocus() As Boolean
        Set(ByVal value As Boolean)
            ' Focus follows the combo's visibility. The text box is focused otherwise, even if it
            ' is disabled.
            If (cboBackOfficeId.Visible = True) Then
                cboBackOfficeId.Focus()
            Else
                txtBackOfficeId.Focus()
            End If
        End Set
    End Property

    Private Sub cboBackOfficeId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboBackOfficeId.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Subtract Then


            ' The keypad minus key is marked handled in KeyDown.
            e.Handled = True

        ElseIf e.KeyCode = System.Windows.Forms.Keys.Add Then
            ' The keypad plus key empties the combo. Its KeyUp (code 107) then passes the KeyUp
            ' filter, so a search runs on the empty text.
            cboBackOfficeId.Text = ""


        End If
    End Sub

    Private Sub IVRSUserChanged(ByVal pstrUserLoginID As String)
        ' Forces text mode with the IVRS id. Panel enablement is left as it was.
        MyBackOfficeId = pstrUserLoginID
        pnlTextBox.Visible = True
        cboBackOfficeId.Visible = False
        mblnShowTxtBackOfficeId = True
        mblnShowCboBackOfficeId = False
    End Sub

    Private Sub BackOffice_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Removes both shared subscriptions so the shared events stop referencing this disposed
        ' instance.
        RemoveHandler User.LoginDetailsChanged, AddressOf HandleLoginDetailsChanged
        RemoveHandler IVRS_UserChanged, AddressOf IVRSUserChanged
    End Sub

    Public Sub UserAlert()

        ' Takes effect only on the next SetTxtBackOfficeId call, which then shows the login id
        ' instead of the value passed.
        blnAlertMsg = True


    End Sub

#Region "Delegates"
    ''' <summary>
    ''' Signatures used to marshal HandleLoginDetailsChanged and the search results onto the UI
    ''' thread.
    ''' </summary>
    Private Delegate Sub delBackOfficeControlUpdate()
    Private Delegate Sub delHandleUsers(ByVal pobjUsers() As UserDetails)
#End Region


End Class
