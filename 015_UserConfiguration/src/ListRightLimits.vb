' Lists rights-and-limits records that match the filters in an embedded search control and a
' product combo, and lets the user add, edit or delete them through a rights-and-limits editor.
' Searches, refreshes and deletes send parallel parameter and value arrays to a named servlet
' through a shared data helper and parse the reply with RecordHelper, where field (0,0) is the
' status and field (0,1) the message. The editor is either a separate called form with a
' RightsLimits object or the docked ctlRightsLimits panel, depending on whether CalledForm was
' set. Load must run before any search, because it fetches the data helper and fills the parameter
' names.
Imports Utilities.UtilitiesHelper
Imports InheritedList
Imports Utilities.Constants.DataValidation
Imports Constants
Imports Constants.General
Imports Constants.SearchConstants
Imports Constants.RightLimitBean
Imports Constants.RightsLimits
Imports CommonDialog
Imports Constants.ScreenConstants
Imports GUI.Constants
Imports System.ComponentModel
Imports Utilities
Imports RecordSplitter

Public Class ListRightLimits
    Inherits GUI.cmpUserControl

    Private mblnMDIChild As Boolean
    ''' <summary>
    ''' Data helper obtained in Load; every search and delete goes through it, so it is unset until
    ''' Load has run outside the designer.
    ''' </summary>
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    Private mobjGetControlParent As Form
    ''' <summary>
    ''' Editor object driven when a separate called form is used; when it is Nothing, Show is still
    ''' called on the called form but no record is loaded into it.
    ''' </summary>
    Private mobjRightsLimits As RightsLimits
    Private mblnDoRefresh As Boolean
    ''' <summary>
    ''' Only mobjCalledForm is assigned anywhere in this class; when it is Nothing the docked
    ''' ctlRightsLimits panel acts as the editor instead.
    ''' </summary>
    Private mobjCalledForm, mobjCalledFormInstance As Form
    Private mstrProfileId, mstrProfileName As String
    Private mblnShowRightsLimits As Boolean
    Private mstrUSBackofficeId, mstrUSLoginId As String
    ''' <summary>
    ''' Each array has 22 slots (0 to 21), indexed by RIGHT_LIMITS; parameter names are set once in
    ''' Load and values are refilled on every search.
    ''' </summary>
    Private mstrListRightLimitsParameters(21), mstrListRightLimitsValues(21) As String
    Private mobjBusinessLogic As BusinessLogic
    Private mblnProfileVisible As Boolean


    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
    Private mblnShowDockableSearchPnl As Boolean = True
    ''' <summary>
    ''' Positions in the parameter and value arrays; Exchange through Group take 0 to 12, then RLID
    ''' jumps to 18 and SIZE follows as 19, so slots 13 to 17 and above 18 are never assigned and
    ''' those value slots stay empty.
    ''' </summary>
    Enum RIGHT_LIMITS
        Exchange
        Market
        Segment
        Symbol
        Series
        BuySell
        InstrumentName
        OptionType
        UserId
        BackOfficeId
        ProfileName
        ProfileId
        Group
        RLID = 18
        SIZE
    End Enum

    ''' <summary>
    ''' Servlet name passed to GetDataFromServer for the list search.
    ''' </summary>
    Public Const SERVELET_NAME_LIST_RIGHT_LIMITS = "ListRightLimit"
    ''' <summary>
    ''' Order matters: FillListView sends the combo's selected index as the Segment value, so "ALL"
    ''' goes as 0, "IntraDay" as 1 and "Delivery" as 2.
    ''' </summary>
    Dim Product() As String = {"ALL", "IntraDay", "Delivery"}

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns Nothing while the editor panel is undocked (ShowRightsLimits False), so callers must
    ''' handle a missing button.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As Button
        Get
            'Returns the Accept Button of the docked Rights & Limits control, which matters with respect to MDI
            If Me.ctlRightsLimits.Dock <> DockStyle.None Then
                Return Me.ctlRightsLimits.GetAcceptButton
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Passes the hosting form on to the docked editor; DefaultOpenSelectedID, btnAdd_Click,
    ''' btnEdit_Click and mnuContextAdd_Click read its MdiParent whenever IsMdiChild is True and a
    ''' called form is shown, and btnEdit_Click and btnFind_Click read its Text for message titles.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal Value As Form)
            mobjGetControlParent = Value
            ctlRightsLimits.GetParentForm = mobjGetControlParent
        End Set
    End Property
    ''' <summary>
    ''' The flag is mirrored into the docked editor so that both place their forms under the same
    ''' MDI parent.
    ''' </summary>
    Public Property IsMdiChild() As Boolean
        Get
            IsMdiChild = mblnMDIChild
        End Get

        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
            ctlRightsLimits.IsMdiChild = mblnMDIChild
        End Set
    End Property
    ''' <summary>
    ''' Hooks the form's Closing event so that closing it hides the form instead of disposing it
    ''' until MainFormIsActuallyClosed is called.
    ''' </summary>
    Public Property CalledForm() As Form
        Get
            Return mobjCalledForm
        End Get
        Set(ByVal Value As Form)
            mobjCalledForm = Value
            If mobjCalledForm IsNot Nothing Then
                AddHandler Me.mobjCalledForm.Closing, AddressOf CalledForm_Closing
            End If
        End Set
    End Property

    Public Property RightsLimits() As RightsLimits
        Get
            Return mobjRightsLimits
        End Get

        Set(ByVal Value As RightsLimits)
            mobjRightsLimits = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting True re-runs the search via btnFind_Click with Me as sender, so it refreshes the
    ''' list rather than opening the editor, and it still needs a selected login id.
    ''' </summary>
    Public WriteOnly Property DoRefresh() As Boolean
        Set(ByVal Value As Boolean)
            mblnDoRefresh = Value
            If mblnDoRefresh = True Then
                btnFind_Click(Me, New System.EventArgs)
            End If
        End Set
    End Property

    ''' <summary>
    ''' GetData runs on every assignment, so assigning Nothing while no profile id is set clears the
    ''' list and the account filter.
    ''' </summary>
    Public Property BackofficeId() As String
        Get
            Return mstrUSBackofficeId
        End Get
        Set(ByVal Value As String)
            mstrUSBackofficeId = Value
            If Not mstrUSBackofficeId Is Nothing Then
                ctlLimitsSearchControl.SelectedAccount = mstrUSBackofficeId
            End If
            GetData()

        End Set
    End Property

    Public Property LoginId() As String
        Get
            Return mstrUSLoginId
        End Get
        Set(ByVal Value As String)
            mstrUSLoginId = Value
        End Set
    End Property

    ''' <summary>
    ''' For a non-null id the list is loaded first, then the docked editor is wired to this list and
    ''' given the profile id; Nothing only stores the value.
    ''' </summary>
    Public Property ProfileId() As String
        Get
            Return mstrProfileId

        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value
            If Not mstrProfileId Is Nothing Then
                GetData()
                Me.ctlRightsLimits.ListRightLimits = Me
                Me.ctlRightsLimits.ProfileId = mstrProfileId
            End If

        End Set
    End Property

    ''' <summary>
    ''' Stored value is sent as the ProfileName value on the next search and is forwarded to the
    ''' docked editor.
    ''' </summary>
    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
            ctlRightsLimits.ProfileName = mstrProfileName
        End Set
    End Property

    ''' <summary>
    ''' False re-enables the search panel and the product combo, and the search control unless the
    ''' list is bound to an account or profile, and undocks the editor panel. True locks the product
    ''' combo and search control and docks the editor with a border at the bottom.
    ''' </summary>
    Public Property ShowRightsLimits() As Boolean
        Get
            Return mblnShowRightsLimits
        End Get
        Set(ByVal Value As Boolean)
            mblnShowRightsLimits = Value

            If mblnShowRightsLimits = False Then

                Me.pnlSearch.Enabled = True
                Me.cboProduct.Enabled = True
                ' The search fields stay disabled while the list is bound to an account or profile.
                If Me.btnFind.Enabled Then
                    Me.ctlLimitsSearchControl.EnableControls(True)
                End If
                Me.pnlRightLimits.BorderStyle = BorderStyle.None
                Me.pnlRightLimits.Dock = DockStyle.None
            Else

                Me.cboProduct.Enabled = False

                Me.ctlLimitsSearchControl.EnableControls(False) 'Disable Search Control

                Me.pnlRightLimits.BorderStyle = BorderStyle.Fixed3D
                Me.pnlRightLimits.Dock = DockStyle.Bottom

            End If
        End Set
    End Property

    ''' <summary>
    ''' Applied to the search control's ShowProfile only in Load, so changing it after Load affects
    ''' only the docked editor.
    ''' </summary>
    Public Property ProfileVisible() As Boolean
        Get
            Return mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            mblnProfileVisible = Value
            Me.ctlRightsLimits.ProfileVisible = Value
        End Set
    End Property

    ''' <summary>
    ''' Read in OnParentChanged to decide whether btnFind becomes or stops being the parent form's
    ''' AcceptButton; UseCancelButton does the same for cmdClose.
    ''' </summary>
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

    Public Property MakeDockableSearchPnl() As Boolean
        Get
            Return mblnShowDockableSearchPnl
        End Get
        Set(ByVal Value As Boolean)
            mblnShowDockableSearchPnl = Value
        End Set
    End Property
    ''' <summary>
    ''' With neither an account nor a profile bound, the list is cleared; otherwise the search
    ''' fields, Find and Close are locked so the list stays tied to that account or profile, and a
    ''' refresh is run. The disabled Find button is what ShowRightsLimits later reads as the bound
    ''' state.
    ''' </summary>
    Public Sub GetData()
        If mstrUSBackofficeId Is Nothing And mstrProfileId Is Nothing Then
            ctlInheritedList.Items.Clear()
            ctlLimitsSearchControl.SelectedAccount = ""
        Else
            Me.ctlLimitsSearchControl.EnableControls(False)
            Me.ctlInheritedList.Enabled = True
            Me.btnFind.Enabled = False
            Me.cmdClose.Enabled = False

            ' Passing Me as sender makes btnFind_Click refresh the list even if the list has
            ' focus.
            btnFind_Click(Me, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Filters the next search to a single record id and runs it at once.
    ''' </summary>
    Public WriteOnly Property SetID() As String

        Set(ByVal Value As String)
            ctlLimitsSearchControl.SelectedId = Value
            FillListView()
        End Set
    End Property

    ''' <summary>
    ''' Opens the editor for the given record id, but only when the list has rows and the id is not
    ''' empty; a non-numeric id makes CInt throw, which is caught and only logged.
    ''' </summary>
    Public Sub DefaultOpenSelectedID(ByVal pstrID As String)

        Try

            If ctlInheritedList.Items.Count > 0 Then

                If Not String.IsNullOrEmpty(pstrID) Then
                    mstrUSLoginId = ctlLimitsSearchControl.SelectedLoginId
                    mstrUSBackofficeId = ctlLimitsSearchControl.SelectedAccount
                    If Not mobjCalledForm Is Nothing Then
                        If mblnMDIChild Then
                            mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
                        End If
                        mobjCalledForm.Show()
                        If Not mobjRightsLimits Is Nothing Then
                            mobjRightsLimits.GetCallerName = Nothing
                            mobjRightsLimits.CallingForm = mobjGetControlParent
                            ' Setting Id and then calling CheckMode is the order used everywhere
                            ' here: Id is a record id for edit, or ADD_MODE for a new record.
                            mobjRightsLimits.Id = CInt(pstrID)
                            mobjRightsLimits.CheckMode()
                        End If
                    Else
                        'This condition briefly checks whether the Show Rights & Limits Wndow (user Configuration) is
                        'docked in the Main Form or Not.
                        ShowRightsLimits = True
                        ' The docked editor gets a reference back to this list; when an edit
                        ' opened here is done, that reference is what it can use to refresh the
                        ' list.
                        Me.ctlRightsLimits.ListRightLimits = Me
                        ctlRightsLimits.GetCallerName = Nothing
                        ctlRightsLimits.Id = CInt(pstrID)
                        ctlRightsLimits.CheckMode()
                    End If
                End If
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error while DefaultSelectedID : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Login details from the business logic object are applied only when both it and its
    ''' LoginDetails exist; the product combo is filled either way.
    ''' </summary>
    Private Sub InitializeRightLimits()
        If Not mobjBusinessLogic Is Nothing Then
            If Not mobjBusinessLogic.LoginDetails Is Nothing Then
                ctlLimitsSearchControl.LoginDetails = mobjBusinessLogic.LoginDetails
            End If
        End If
        FillProductCombo()
    End Sub
    ''' <summary>
    ''' Builds the search values from the current filters, calls the list servlet and loads the
    ''' reply into the list. A status of 0 in field (0,0) means success; anything else shows the
    ''' server's message from field (0,1).
    ''' </summary>
    Private Sub FillListView()
        Dim lstrResponse, lstrFields() As String
        Dim lintCount As Integer
        Dim lobjRecordHelper As RecordHelper
        ' Clears every slot first so that values from an earlier search, such as a record id set
        ' through SetID, do not leak into this one.
        EmptyValuesArray()

        mstrListRightLimitsValues(RIGHT_LIMITS.Exchange) = ctlLimitsSearchControl.SelectedExchangeId
        mstrListRightLimitsValues(RIGHT_LIMITS.Market) = ctlLimitsSearchControl.SelectedMarketId
        ' Sends the combo index, not its text, e.g. "IntraDay" selected gives "1".
        mstrListRightLimitsValues(RIGHT_LIMITS.Segment) = CStr(cboProduct.SelectedIndex)
        mstrListRightLimitsValues(RIGHT_LIMITS.Symbol) = ctlLimitsSearchControl.SelectedSymbol
        mstrListRightLimitsValues(RIGHT_LIMITS.Series) = ctlLimitsSearchControl.SelectedSeries
        mstrListRightLimitsValues(RIGHT_LIMITS.BuySell) = ctlLimitsSearchControl.SelectedBuySell
        mstrListRightLimitsValues(RIGHT_LIMITS.InstrumentName) = ctlLimitsSearchControl.SelectedInstrumentName
        mstrListRightLimitsValues(RIGHT_LIMITS.OptionType) = ctlLimitsSearchControl.SelectedOptionType
        mstrListRightLimitsValues(RIGHT_LIMITS.BackOfficeId) = ctlLimitsSearchControl.SelectedAccount
        mstrListRightLimitsValues(RIGHT_LIMITS.ProfileName) = mstrProfileName
        mstrListRightLimitsValues(RIGHT_LIMITS.ProfileId) = mstrProfileId
        mstrListRightLimitsValues(RIGHT_LIMITS.Group) = ctlLimitsSearchControl.SelectedGroup
        ' An empty id means no single-record filter.
        mstrListRightLimitsValues(RIGHT_LIMITS.RLID) = ctlLimitsSearchControl.SelectedId
        ' The final False and Nothing arguments are passed the same way for the delete call in
        ' btnDelete_Click.
        lstrResponse = mobjGetDataFromServer.GetDataFromServer(SERVELET_NAME_LIST_RIGHT_LIMITS, mstrListRightLimitsParameters, mstrListRightLimitsValues, False, Nothing)
        lobjRecordHelper = New RecordHelper(lstrResponse)
        ' CInt throws if the reply's status field is not numeric; this method catches nothing, so
        ' the exception reaches the caller.
        If CInt(lobjRecordHelper.getField(0, 0)) = 0 Then
            'Disabled the Auto Size Property
            ctlInheritedList.AutoAdjustSize = False
            ' Data rows start at ROW_DATA_START; the rows before it are not touched by this loop.
            For lintCount = ROW_DATA_START To lobjRecordHelper.records.Length - 1
                ' Empty cells in columns 5 to 9 are shown as "ALL", e.g. a row with no value in
                ' column 7 displays "ALL" there.
                If lobjRecordHelper.getField(lintCount, 5) = "" Then lobjRecordHelper.setField(lintCount, 5, "ALL")
                If lobjRecordHelper.getField(lintCount, 6) = "" Then lobjRecordHelper.setField(lintCount, 6, "ALL")
                If lobjRecordHelper.getField(lintCount, 7) = "" Then lobjRecordHelper.setField(lintCount, 7, "ALL")
                If lobjRecordHelper.getField(lintCount, 8) = "" Then lobjRecordHelper.setField(lintCount, 8, "ALL")
                If lobjRecordHelper.getField(lintCount, 9) = "" Then lobjRecordHelper.setField(lintCount, 9, "ALL")
            Next
            ' Auto sizing is switched off before this call, so the list is filled without resizing
            ' its columns.
            ctlInheritedList.SetMessage(lobjRecordHelper)
        Else
            MyMessage.Show(lobjRecordHelper.getField(0, 1), "", MY_TITLE, CustomDialogIcons.STOP)
        End If
    End Sub

    ''' <summary>
    ''' Opens the editor in add mode with "USER LEVEL" as the caller name, after copying the login
    ''' id and account from the search control.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        mstrUSLoginId = ctlLimitsSearchControl.SelectedLoginId
        mstrUSBackofficeId = ctlLimitsSearchControl.SelectedAccount

        If Not mobjCalledForm Is Nothing Then
            ' Under MDI, the called form is given the same MDI parent as the hosting form before
            ' it is shown.
            If mblnMDIChild Then
                mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
            End If
            mobjCalledForm.Show()
            mobjCalledForm.Activate()
            If Not mobjRightsLimits Is Nothing Then
                mobjRightsLimits.GetCallerName = "USER LEVEL"
                mobjRightsLimits.CallingForm = mobjGetControlParent
                mobjRightsLimits.Id = ADD_MODE
                mobjRightsLimits.CheckMode()
            End If
        Else
            'This condition briefly checks whether the Show Rights & Limits Wndow (user Configuration) is
            'docked in the Main Form or Not.
            ShowRightsLimits = True
            ' The docked path first sets ShowRightsLimits True, which docks the editor panel and
            ' locks the product combo and search fields while editing.
            Me.ctlRightsLimits.ListRightLimits = Me
            ctlRightsLimits.GetCallerName = "USER LEVEL"
            ctlRightsLimits.Id = ADD_MODE
            ctlRightsLimits.CheckMode()
        End If

    End Sub

    ''' <summary>
    ''' Edits the first selected row; nothing happens on an empty list, and a message is shown when
    ''' rows exist but none is selected.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        If ctlInheritedList.Items.Count > 0 Then

            If ctlInheritedList.SelectedItems.Count > 0 Then
                mstrUSLoginId = ctlLimitsSearchControl.SelectedLoginId
                mstrUSBackofficeId = ctlLimitsSearchControl.SelectedAccount

                If Not mobjCalledForm Is Nothing Then
                    If mblnMDIChild Then
                        mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
                    End If
                    mobjCalledForm.Show()
                    mobjCalledForm.Activate()
                    If Not mobjRightsLimits Is Nothing Then
                        mobjRightsLimits.GetCallerName = Nothing
                        mobjRightsLimits.CallingForm = mobjGetControlParent
                        'Got values as Text of the Selected Item as ColumnIndex is Changing Dynamically
                        mobjRightsLimits.Id = CInt(ctlInheritedList.SelectedItems(0).Text)
                        ' The first column's text is the record id, e.g. a selected row whose text
                        ' is "42" opens record 42; non-numeric text makes CInt throw.
                        mobjRightsLimits.CheckMode()
                    End If
                Else
                    'This condition briefly checks whether the Show Rights & Limits Wndow (user Configuration) is
                    'docked in the Main Form or Not.
                    ShowRightsLimits = True
                    Me.ctlRightsLimits.ListRightLimits = Me
                    ctlRightsLimits.GetCallerName = Nothing
                    ctlRightsLimits.Id = CInt(ctlInheritedList.SelectedItems(0).Text)
                    ctlRightsLimits.CheckMode()
                End If
            Else
                ' The message title comes from the hosting form, so GetParentForm must have been
                ' set before the user can reach this branch.
                MyMessage.Show("There is no Record Selected", "", mobjGetControlParent.Text, CustomDialogIcons.STOP)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Enter in the hosting form can fire this through the AcceptButton. Internal callers pass Me
    ''' as sender so they always refresh; a click or key press while the list has focus opens the
    ''' selected record instead.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' A login id must be chosen before any search; without one the user is told to pick a user
        ' and nothing is loaded.
        If ctlLimitsSearchControl.SelectedLoginId <> "" AndAlso Not (ctlLimitsSearchControl.SelectedLoginId Is Nothing) Then
            ' Example: list focused and Enter pressed gives sender btnFind, whose type differs
            ' from this control's, so btnEdit_Click runs; GetData passes Me, whose type matches,
            ' so FillListView runs.
            If ctlInheritedList.Focused AndAlso sender.GetType() IsNot Me.GetType() Then
                'Continue only if the Focus is from the Mouse Click,
                'as the Button call from EditFunction passes here an Object "btnFindClick" which passes
                'through this function and gets ignored by the first condition
                btnEdit_Click(sender, e)

            Else
                FillListView()

            End If
        Else
            ' The title uses the hosting form's Text, so GetParentForm must be set before any path
            ' can reach here.
            MyMessage.Show("Please select UserId", "", mobjGetControlParent.Text, CustomDialogIcons.STOP)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Public entry for other screens to reload the list with the current filters.
    ''' </summary>
    Public Sub RefreshMe()
        FillListView()
    End Sub

    ''' <summary>
    ''' Closes the hosting form set through GetParentForm; with none set the button does nothing.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        If (Not mobjGetControlParent Is Nothing) Then
            mobjGetControlParent.Close()
        End If
    End Sub

    ''' <summary>
    ''' Shared by three context menu items; the clicked item's text becomes the editor's caller
    ''' name, so the sender must be a MenuItem or the cast throws.
    ''' </summary>
    Private Sub mnuContextAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntContextSecurity.Click, mntContextUserDetail.Click, mntContextUserGroup.Click
        mstrUSLoginId = ctlLimitsSearchControl.SelectedLoginId
        mstrUSBackofficeId = ctlLimitsSearchControl.SelectedAccount

        If Not mobjCalledForm Is Nothing Then
            If mblnMDIChild Then
                mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
            End If
            mobjCalledForm.Show()
            If Not mobjRightsLimits Is Nothing Then
                mobjRightsLimits.GetCallerName = CType(sender, MenuItem).Text
                mobjRightsLimits.CallingForm = mobjGetControlParent
                mobjRightsLimits.Id = ADD_MODE
                mobjRightsLimits.CheckMode()
            End If
        Else
            'This condition briefly checks whether the Show Rights & Limits Wndow (user Configuration) is
            'docked in the Main Form or Not.
            ShowRightsLimits = True
            Me.ctlRightsLimits.ListRightLimits = Me
            ctlRightsLimits.GetCallerName = CType(sender, MenuItem).Text
            ctlRightsLimits.Id = ADD_MODE
            ctlRightsLimits.CheckMode()
        End If
    End Sub

    ''' <summary>
    ''' After the user finishes moving or resizing a column the list is reloaded, using Me as sender
    ''' so the editor is not opened.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind_Click(Me, New System.EventArgs)

    End Sub

    ''' <summary>
    ''' The designer skips the data helper and login setup; the search control options, screen id
    ''' and parameter names are set in every case.
    ''' </summary>
    Private Sub ListRightLimits_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInDesignerMode Then
            mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance
            Me.ctlLimitsSearchControl.LoginDetails = UtilitiesHelper.UtilityLoginDetails.GETInstance
            InitializeRightLimits()
        End If
        ' These options shape which fields the search control offers; ShowProfile takes the value
        ' of ProfileVisible at load time.
        ctlLimitsSearchControl.ShowDeliverySegments = True
        ctlLimitsSearchControl.ShowProfile = mblnProfileVisible
        ctlLimitsSearchControl.DisableBuyIntra = False
        ctlLimitsSearchControl.ShowIntraDay = False
        ctlLimitsSearchControl.ShowBuySell = False

        ' Screen id given to the list control.
        ctlInheritedList.ScreenId = SCREEN_LIST_RIGHTLIMITS

        Me.ctlRightsLimits.ListRightLimits = Me
        ' Parameter names stay fixed for the life of the control; only the value array changes
        ' between searches, and both are matched slot by slot.
        mstrListRightLimitsParameters(RIGHT_LIMITS.Exchange) = PARAMEXCHANGE
        mstrListRightLimitsParameters(RIGHT_LIMITS.Market) = PARAMMARKET
        mstrListRightLimitsParameters(RIGHT_LIMITS.Segment) = PARAMSEGMENT
        mstrListRightLimitsParameters(RIGHT_LIMITS.Symbol) = PARAMSYMBOL
        mstrListRightLimitsParameters(RIGHT_LIMITS.Series) = PARAMSERIES
        mstrListRightLimitsParameters(RIGHT_LIMITS.BuySell) = PARAMBUYSELLINDICATOR
        mstrListRightLimitsParameters(RIGHT_LIMITS.InstrumentName) = PARAMINSTRUMENTTYPE
        mstrListRightLimitsParameters(RIGHT_LIMITS.OptionType) = PARAMOPTIONTYPE
        mstrListRightLimitsParameters(RIGHT_LIMITS.UserId) = PARAMUSER
        mstrListRightLimitsParameters(RIGHT_LIMITS.BackOfficeId) = PARAMACCOUNT
        mstrListRightLimitsParameters(RIGHT_LIMITS.ProfileName) = PARAMPROFILENAME
        ' ProfileId and RLID use field names from RightLimitBean rather than the PARAM constants
        ' used for the other slots.
        mstrListRightLimitsParameters(RIGHT_LIMITS.ProfileId) = f_PfId
        mstrListRightLimitsParameters(RIGHT_LIMITS.Group) = PARAMGROUP
        mstrListRightLimitsParameters(RIGHT_LIMITS.RLID) = f_Id

    End Sub

    ''' <summary>
    ''' Resets all value slots, including those with no matching parameter name, to empty strings.
    ''' </summary>
    Private Sub EmptyValuesArray()
        Dim lintIndex As Integer
        For lintIndex = 0 To mstrListRightLimitsValues.Length - 1
            mstrListRightLimitsValues(lintIndex) = ""
        Next
    End Sub

    ''' <summary>
    ''' Stays False until the hosting form calls MainFormIsActuallyClosed; until then the called
    ''' form can only be hidden, not closed.
    ''' </summary>
    Private mblnMainFormIsActuallyClosed As Boolean

    'Following procedure need to be called by the parent form of List screen
    'Other wise this control never closes
    Public Sub MainFormIsActuallyClosed()
        mblnMainFormIsActuallyClosed = True
    End Sub

    ''' <summary>
    ''' Hides the called form and cancels its close while the flag is False, then shows the hosting
    ''' form again; once the flag is set, the close goes ahead.
    ''' </summary>
    Private Sub CalledForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If Me.mblnMainFormIsActuallyClosed = False Then
            'Other wise this control never closes
            sender.hide()
            e.Cancel = True
            If Not IsNothing(mobjGetControlParent) Then
                mobjGetControlParent.Show()
            End If
        Else
            e.Cancel = False
        End If
    End Sub


    ''' <summary>
    ''' Each time the control is placed in a form, it takes over that form's empty default buttons
    ''' or gives them back according to UseAcceptButton and UseCancelButton; outside a form it hides
    ''' its own buttons.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)

        If Me.ParentForm IsNot Nothing Then
            ' if no default AcceptButton is set
            ' and UseAcceptButton is true, make this the default AcceptButton
            If (Me.ParentForm.AcceptButton Is Nothing) Then
                If Me.mblnUseAcceptButton Then
                    Me.ParentForm.AcceptButton = Me.btnFind
                End If
            ElseIf (CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32() = Me.btnFind.Handle.ToInt32()) Then
                ' a default AcceptButton is set and it's the one from this control
                ' clear it if UseAcceptButton is false
                If Not Me.mblnUseAcceptButton Then
                    Me.ParentForm.AcceptButton = Nothing
                End If
            End If

            ' if no default CancelButton is set
            ' and UseCancelButton is true, make this the default CancelButton
            If (Me.ParentForm.CancelButton Is Nothing) Then
                If Me.mblnUseCancelButton Then
                    Me.ParentForm.CancelButton = Me.cmdClose
                End If
            ElseIf (CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32() = Me.cmdClose.Handle.ToInt32()) Then
                ' a default CancelButton is set and it's the one from this control
                ' clear it if UseCancelButton is false
                If Not Me.mblnUseCancelButton Then
                    Me.ParentForm.CancelButton = Nothing
                End If
            End If
            ' not contained in a form:
            ' hide this control's own AcceptButton and CancelButton instances,
            ' because they are invalid in this scenario
        Else
            ' With no parent form there is no AcceptButton or CancelButton to attach to, so Find
            ' and Close are hidden.
            Me.btnFind.Visible = False
            Me.cmdClose.Visible = False
        End If
        ' The base handler runs last, after the buttons have been set up.
        MyBase.OnParentChanged(e)
    End Sub

    ''' <summary>
    ''' Adds only the entries that are missing, so calling it again does not duplicate them, and
    ''' then selects "ALL".
    ''' </summary>
    Private Sub FillProductCombo()
        Dim lintcounter As Integer
        For lintcounter = 0 To Product.Length - 1
            If Not Me.cboProduct.Items.Contains(Product(lintcounter)) Then
                Me.cboProduct.Items.Add(Product(lintcounter))
            End If
        Next lintcounter

        Me.cboProduct.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Deletes the first selected record after a yes/no prompt and reloads the list on success; an
    ''' empty list returns at once, and no selection shows a prompt.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim lobjRecordHelper As RecordHelper = Nothing
        Dim lstrFields(3) As String
        Dim lstrValues(3) As String
        Dim lstrResponse As String

        If ctlInheritedList.Items.Count <= 0 Then
            Exit Sub
        End If

        If ctlInheritedList.SelectedItems.Count = 0 Then
            MyMessage.Show("Please Select the Record to be deleted", "", MY_TITLE, CustomDialogIcons.EXCLAMATION)
            Exit Sub
        End If
        Try
            Select Case MyMessage.Show("Are you sure you want to Delete the selected Right Limit Record ?", "", MY_TITLE, CustomDialogButtons.YESNO, CustomDialogIcons.QUESTION)
                Case CustomDialogResults.YES
                    lstrFields(0) = RightLimitBean.f_Id
                    ' The record id is taken from the first column's text, as in btnEdit_Click.
                    lstrValues(0) = ctlInheritedList.SelectedItems(0).Text
                    lstrResponse = mobjGetDataFromServer.GetDataFromServer(Constants.RightsLimits.SERVLET_NAME_DELETE_RIGHTSLIMITS, lstrFields, lstrValues, False, Nothing)
                    lobjRecordHelper = New RecordHelper(lstrResponse)
                    ' Status in field (0,0) is compared with SUCCESS_FLAG here, whereas
                    ' FillListView compares it with 0.
                    If CInt(lobjRecordHelper.getField(0, 0)) = Constants.General.SUCCESS_FLAG Then
                        FillListView()
                    Else
                        MyMessage.Show(lobjRecordHelper.getField(0, 1), "", MY_TITLE, CustomDialogIcons.STOP)
                    End If
            End Select
        Catch ex As Exception
            ' If the failure happened before a reply was parsed, the exception text is shown;
            ' otherwise the server's message from field (0,1) is shown.
            If lobjRecordHelper Is Nothing Then
                MyMessage.Show(ex.Message, "", MY_TITLE, CustomDialogIcons.STOP)
            Else
                MyMessage.Show(lobjRecordHelper.getField(0, 1), "", MY_TITLE, CustomDialogIcons.STOP)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' A double-click on a row opens it for edit in the same way as the Edit button.
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        btnEdit_Click(sender, e)
    End Sub
End Class
