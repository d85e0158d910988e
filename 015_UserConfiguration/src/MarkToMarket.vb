' Edits one mark-to-market rule for a user: a cut-off percentage, one to five ascending warning
' levels, a warning category and flag checkboxes, scoped by category, exchange, market and
' product. CheckMode picks the mode from MTMID. With the add-mode value the fields start blank;
' otherwise FillControlsWithValues fetches the record from the server and spreads it over the
' controls. Choosing a warning count builds that many text boxes at run time, tracked by name in a
' hashtable that ConcatWarningPercentage and ValidateInputValues read back in level order. On save
' the input is validated, percentages are scaled by 10000, and SaveMTMValues sends the add or edit
' request; the editor is then reset and the owning ListMarkToMarket refreshed.
#Region "Imports Directives"
Imports Search
Imports DataForStocks
Imports GUI
Imports CommonDialog
Imports Constants
Imports Utilities.UtilitiesHelper
Imports Infrastructure.Logger
#End Region

Public Class MarkToMarket
#Region "Enums"
    ''' <summary>
    ''' Each name maps to a small integer position. BackOfficeId, LoginId, ProfileId and ProfileName
    ''' are all aliases of UsId and share the value 1, while the Add_ entries, WarningCategory and
    ''' BitValue continue the sequence from 9 to 13.
    ''' </summary>
    Public Enum MTM
        MTMLevel = 0
        UsId = 1
        BackOfficeId = UsId
        LoginId = UsId
        ProfileId = UsId
        ProfileName = UsId
        ExchangeId = 2
        MarketId = 3
        SegmentId = 4
        CutOffPercentage = 5
        WarningPercentage = 6
        OrderType = 7
        CategoryId = 8
        Add_MTMID = 9
        Add_RowState = 10
        Add_ProfileId = 11
        WarningCategory = 12
        BitValue = 13
    End Enum

#End Region

#Region " Class Level Variables "
    ''' <summary>
    ''' Both search forms are created with this control. btnFind_Click builds a fresh user search
    ''' form if the held one has been disposed, and each receive handler detaches itself after a
    ''' selection.
    ''' </summary>
    Private mobjfrmSearchUsers As New frmUserSearch
    Private mobjfrmSearchProfile As New frmProfileSearch
    ''' <summary>
    ''' Any value other than Constants.General.ADD_MODE is treated as the ID of a record to edit.
    ''' </summary>
    Private mlngMTMID As Long = -1
    ''' <summary>
    ''' Number of comma-separated warning values in the loaded record; FillControlsWithValues writes
    ''' it into cboWarningType so that the matching number of level boxes is built.
    ''' </summary>
    Private mintWarningLevels As Integer
    ''' <summary>
    ''' The position in this array is the segment id exchanged with the server. SaveMTMValues sends
    ''' Array.IndexOf of the chosen text, and FillControlsWithValues indexes back into the array, so
    ''' "ALL" is 0, "IntraDay" 1 and "Delivery" 2; reordering the entries changes the meaning of
    ''' stored segments.
    ''' </summary>
    Private Product() As String = {"ALL", "IntraDay", "Delivery"}
    Private mintMTMLevel As Integer
    ''' <summary>
    ''' Row state read with the record being edited and sent back unchanged by SaveMTMValues in edit
    ''' mode.
    ''' </summary>
    Private mstrRowState As String
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' When True at save time, btnSave_Click zeroes mintSearchedID; both search receivers and the
    ''' edit branch of CheckMode set it back to False.
    ''' </summary>
    Private mblnUserOrProfileIdChanged As Boolean
    ''' <summary>
    ''' Id of the user or profile last chosen through a search, or taken from the loaded record's
    ''' user id column.
    ''' </summary>
    Private mintSearchedID As Integer
    Private mstrSearchedBackOfficeID As String
    Private mstrSearchedLoginId As String
    Private mstrSearchedProfileName As String
    ''' <summary>
    ''' Stored warning list exactly as read, with values scaled by 10000 and separated by commas;
    ''' FillTextBoxWithValues splits it to prefill the level boxes.
    ''' </summary>
    Private mstrWarningPercentage As String
    ''' <summary>
    ''' Profile id column of the record being edited, echoed back in the edit request.
    ''' </summary>
    Private mstrUserProfileID As String
    ''' <summary>
    ''' Maps "txtWarningLevel1" to "txtWarningLevelN" to the level text boxes created at run time.
    ''' Nothing means no level boxes have been built; in that case ConcatWarningPercentage returns
    ''' an empty string and ValidateInputValues returns False.
    ''' </summary>
    Private mobjControlsCollection As Hashtable
    Private mblnMDIChild As Boolean
    ''' <summary>
    ''' Server gateway singleton obtained on load; every read and write of the record goes through
    ''' its GetDataFromServer.
    ''' </summary>
    Private mobjGetDataFromServer As GetDataForStocks
    ''' <summary>
    ''' Host form supplied through GetParentForm. Several message boxes use its Text as their
    ''' caption and the save and cancel paths hide it, so it has to be set before those paths run.
    ''' </summary>
    Private mobjGetControlParent As Form
    ''' <summary>
    ''' While True, editing one id box blanks the other. It is set in InitializeEMS and dropped to
    ''' False before the code fills the id boxes itself.
    ''' </summary>
    Private mblnLoaded As Boolean
    ''' <summary>
    ''' Re-entrancy guard, set while code writes an id box so that the other box's TextChanged
    ''' handler does not blank it in turn.
    ''' </summary>
    Private mblnFillingFromSearch As Boolean

    Private mobjUtilityConnParameters As UtilityConnParameters
    Private mobjUtilityEMS As UtilityEMS

    Private mobjListMarkToMarket As ListMarkToMarket
    Private mstrProfileId As String
    Private mstrProfileName As String
    ''' <summary>
    ''' When set, save and cancel hide the host form and show this form again instead of only
    ''' telling the list to hide the editor.
    ''' </summary>
    Private mobjCallingForm As Form
    Private mblnProfileVisible As Boolean

#End Region

    ''' <summary>
    ''' These two flags decide in OnParentChanged whether btnSave and btnCancel become the host
    ''' form's Accept and Cancel buttons. They are read only there, so a change takes effect on the
    ''' next parent change.
    ''' </summary>
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True

    ''' <summary>
    ''' The designer controls must exist before InitializeComponentCustom fills the product,
    ''' warning-category and warning-count combos, hence the call order.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        InitializeComponentCustom()
    End Sub

    Private Sub InitializeComponentCustom()
        InitializeControlsInMTM()
    End Sub

    ''' <summary>
    ''' Each flag checkbox carries its bit in Tag. SetPermissionsControls tests a stored bit value
    ''' against it and GetPermissionFromControls adds it up, so with Tag 1 a stored value of 1
    ''' checks chkAutoSquareoff, and checking it sends 1.
    ''' </summary>
    Private Sub SetPermissionsTagValues()
        chkAutoSquareoff.Tag = 1
    End Sub

    ''' <summary>
    ''' The server-backed singletons are fetched and the EMS combos filled only at run time.
    ''' InitializeEMS does nothing unless mobjUtilityEMS is set, so the singletons must be obtained
    ''' first.
    ''' </summary>
    Private Sub MarkToMarket_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If modGeneralUtility.IsInDesignerMode = False Then
            mobjUtilityEMS = UtilityEMS.GetInstance
            mobjUtilityConnParameters = UtilityConnParameters.GetInstance
            mobjGetDataFromServer = GetDataForStocks.GetInstance
            InitializeEMS()
            SetPermissionsTagValues()
        Else
        End If
    End Sub

#Region "Property Arena"
    ''' <summary>
    ''' Exposes btnSave so a host can wire it up itself, apart from the automatic assignment in
    ''' OnParentChanged.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As System.Windows.Forms.Button
        Get
            Return btnSave
        End Get
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Sets the parent form of this control.
    ''' </summary>
    ''' <value>Write Only Property</value>
    ''' -----------------------------------------------------------------------------
    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal Value As Form)
            mobjGetControlParent = Value
        End Set
    End Property


#Region "List MarkToMarket"

    Public Property ListMarkToMarket() As ListMarkToMarket
        Get
            Return mobjListMarkToMarket
        End Get
        Set(ByVal Value As ListMarkToMarket)
            mobjListMarkToMarket = Value
        End Set
    End Property


    ''' <summary>
    ''' Setting a profile id discards any edit in progress: level boxes and all controls are
    ''' cleared, and if the list currently shows this editor it is switched to add mode through
    ''' CheckMode.
    ''' </summary>
    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value
            ClearWarningLevelTextBoxes()
            ResetControls(Me.Controls)
            If mobjListMarkToMarket Is Nothing = False Then
                If mobjListMarkToMarket.ShowMarkToMarket = True Then
                    mlngMTMID = Constants.General.ADD_MODE
                    CheckMode()
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Stores the name only; unlike ProfileId, setting it leaves the controls untouched.
    ''' </summary>
    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
            If mstrProfileName Is Nothing = False Or mstrProfileId Is Nothing = False Then
            End If
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return mblnMDIChild
        End Get
        Set(ByVal value As Boolean)
            mblnMDIChild = value
        End Set
    End Property

    Public Property CallingForm() As Form
        Get
            Return mobjCallingForm
        End Get
        Set(ByVal value As Form)
            mobjCallingForm = value
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            Return mblnProfileVisible
        End Get
        Set(ByVal value As Boolean)
            mblnProfileVisible = value
        End Set
    End Property

    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseAcceptButton = value
        End Set
    End Property

    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseCancelButton = value
        End Set
    End Property
#End Region


#End Region


#Region "Toolbar Events"

#Region "EMS"

    ''' <summary>
    ''' Blank or "ALL" leaves the exchange and market lists as they are. Any specific category
    ''' refills them with the exchanges and markets for the id returned by GetCategoryTypeId and
    ''' drops the blank exchange entry.
    ''' </summary>
    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
        If cboCategory.Text = "" Or cboCategory.Text = "ALL" Then
        Else
            mobjUtilityEMS.FillCategoryExchgMktCombo(CInt(GetCategoryTypeId(cboCategory.SelectedItem)), cboExchange, cboMarket)
            mobjUtilityEMS.OnCategoryChangedNEW(cboCategory, cboExchange, cboMarket, Nothing, True)
            cboExchange.Items.Remove("")
        End If
    End Sub

    ''' <summary>
    ''' A new exchange resets the product to nothing selected and unlocks it, so a later market
    ''' choice can lock it again.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        mobjUtilityEMS.OnExchangesChangedNEW(cboExchange, cboMarket, Nothing, True, cboCategory, True)
        cboProduct.Text = ""
        cboProduct.SelectedIndex = -1
        cboProduct.Enabled = True
    End Sub

    ''' <summary>
    ''' Markets whose id lies above MKT_CURRENCY_VALUE and up to MKT_ITP_VALUE allow intraday only,
    ''' so the product is forced to Product(PR_INTRADY_VALUE) and locked. Any other market clears
    ''' and unlocks the product.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        If Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboMarket.Text)) > Convert.ToInt32(MKT_CURRENCY_VALUE) And Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboMarket.Text)) <= Convert.ToInt32(MKT_ITP_VALUE) Then
            cboProduct.Text = Product(PR_INTRADY_VALUE)
            cboProduct.Enabled = False
        Else
            cboProduct.Text = ""
            cboProduct.Enabled = True
        End If
    End Sub

#End Region


    ''' <summary>
    ''' The save runs in order: validate, build the scaled warning list, send it, then on success
    ''' clear the editor and refresh the owning list. An empty warning list, whether from a zero
    ''' level or from no level boxes, stops the save with no request sent.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim strWarningPercentage As String
            If ValidateInputValues() = False Then
                Exit Sub
            End If

            ' mintSearchedID is zeroed when the id boxes no longer match the last search.
            If mblnUserOrProfileIdChanged = True Then
                mintSearchedID = 0
            End If
            ' Besides building the list, this rewrites each level box to at most four decimals;
            ' for example, boxes "2.5" and "5" yield "25000,50000".
            strWarningPercentage = ConcatWarningPercentage()

            If strWarningPercentage <> "" Then

                If SaveMTMValues(strWarningPercentage) = True Then

                    Cursor.Current = Cursors.Default
                    ClearWarningLevelTextBoxes()
                    cboWarningType.SelectedIndex = -1
                    grpLevel.Enabled = True
                    ' ResetControls sets every combo to index -1, which fires the combo handlers;
                    ' with no warning count selected, the level-count handler builds no boxes.
                    ResetControls(Me.Controls)

                    ' With a calling form, control returns to that form; otherwise the list is
                    ' refreshed and told to hide the editor.
                    If mobjCallingForm Is Nothing = False Then
                        mobjGetControlParent.Hide()
                        mobjCallingForm.Visible = True
                        If mobjListMarkToMarket Is Nothing = False Then
                            mobjListMarkToMarket.FillInheritedListView()
                        End If
                    Else
                        If mobjListMarkToMarket Is Nothing = False Then
                            mobjListMarkToMarket.FillInheritedListView()
                            mobjListMarkToMarket.ShowMarkToMarket = False
                        End If

                    End If
                    ' Dropping the table means ValidateInputValues refuses the next save until a
                    ' warning count is chosen again.
                    mobjControlsCollection = Nothing
                Else
                    'Save Failed
                End If
            End If
        Catch SaveException As Exception
            CommonDialog.MyMessage.Show(SaveException.Message, "", mobjGetControlParent.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Picking N rebuilds exactly N level boxes, removing the old ones first so that names stay
    ''' unique. In edit mode the boxes are prefilled from the stored list; in add mode they are left
    ''' blank. A cleared selection gives CInt(Nothing) = 0, so no boxes are built, but an empty
    ''' table replaces the old one.
    ''' </summary>
    Private Sub cboWarningType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWarningType.SelectedIndexChanged
        Try
            Dim intWarningsNumber As Integer
            intWarningsNumber = CInt(cboWarningType.SelectedItem)
            lblWarningPercentage.Visible = True
            ClearWarningLevelTextBoxes()
            If mlngMTMID <> Constants.General.ADD_MODE Then
                LoadTextBox(intWarningsNumber, True)
            Else
                LoadTextBox(intWarningsNumber, False)
            End If

        Catch excp As Exception
            CommonDialog.MyMessage.Show(excp.Message, "", mobjGetControlParent.Text, CustomDialogIcons.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the user search non-modally. The handler attached here is removed again in
    ''' ReceiveSelectedUser, so each click handles one selection. The id boxes are blanked first so
    ''' the result replaces the previous user rather than mixing with it.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            btnCancel.Enabled = True
            txtBackOfficeID.Clear()
            txtLoginID.Clear()
            If Me.ParentForm Is Nothing = False Then
                Me.ParentForm.Focus()
            End If

            If mobjfrmSearchUsers.IsDisposed = True Then
                mobjfrmSearchUsers = New frmUserSearch
            End If
            mobjfrmSearchUsers.Clear()
            mobjfrmSearchUsers.MultiSelect = False
            AddHandler mobjfrmSearchUsers.SelectionFinished, AddressOf ReceiveSelectedUser
            mobjfrmSearchUsers.Show()
        Catch excp As Exception
            CommonDialog.MyMessage.Show(excp.Message, "", mobjGetControlParent.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    ''' <summary>
    ''' With a calling form, the host is hidden, the editor cleared, and the calling form shown
    ''' again only when its base type's full name equals TYPE_FORM; any error during that reset is
    ''' swallowed. Without a calling form, only the list is told to hide the editor, and the fields
    ''' keep their values.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If mobjCallingForm Is Nothing = False Then
            mobjGetControlParent.Hide()
            Try


                ClearWarningLevelTextBoxes()
                cboWarningType.SelectedIndex = -1
                grpLevel.Enabled = True
                ResetControls(Me.Controls)
                If mobjCallingForm Is Nothing = False Then
                    If mobjCallingForm.GetType().BaseType.FullName = Constants.General.TYPE_FORM Then
                        mobjCallingForm.Visible = True
                    End If

                End If

            Catch excp As Exception
            End Try
        Else
            If mobjListMarkToMarket Is Nothing = False Then
                mobjListMarkToMarket.ShowMarkToMarket = False
            End If

        End If
    End Sub

#End Region

#Region "Permissions"

    ''' <summary>
    ''' Only direct children of the given collection are visited. All checkboxes are first
    ''' unchecked, then each one whose Tag shares a bit with the stored value is checked: value "5"
    ''' checks boxes tagged 1 and 4 but not 2. An empty value leaves every box unchecked; a
    ''' non-numeric one is logged and also leaves them unchecked.
    ''' </summary>
    Private Sub SetPermissionsControls(ByRef pobjControls As Control.ControlCollection, ByVal pstrPermission As String)
        For Each objControl As Control In pobjControls
            If objControl.GetType().ToString() = TYPE_CHECK_BOX Then
                CType(objControl, CheckBox).Checked = False
            End If
        Next

        Try
            If pstrPermission <> "" Then
                For Each objControl As Control In pobjControls
                    If objControl.GetType().ToString() = TYPE_CHECK_BOX Then
                        If (CLng(pstrPermission) And CLng(objControl.Tag)) <> 0 Then
                            CType(objControl, CheckBox).Checked = True
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            WriteLog("Error in SetPermissionsControls : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the Tag of every checked box and returns the sum as text, or "0" when none is checked.
    ''' With distinct single-bit tags, checking 1 and 4 gives "5", the inverse of
    ''' SetPermissionsControls. A failing conversion is logged and the sum so far is returned.
    ''' </summary>
    Private Shared Function GetPermissionFromControls(ByRef pobjControls As Control.ControlCollection) As String
        Dim lngBitValue As Long = 0
        Try
            For Each objControl As Control In pobjControls
                If objControl.GetType().ToString() = TYPE_CHECK_BOX Then
                    If CType(objControl, CheckBox).Checked Then
                        lngBitValue += CLng(objControl.Tag)
                    End If
                End If
            Next
        Catch ex As Exception
            WriteLog("Error in GetPermissionFromControls : " + ex.Message)
        End Try
        Return lngBitValue.ToString
    End Function

#End Region
#Region "Methods"

    'This Method Is used to Fill All COntrols With Values
    Public Sub FillControlsWithValues()
        ' Loads the record named by mlngMTMID through the pre-edit request and spreads its fields
        ' over the controls. Field (0,0) of the reply is a status where non-zero means failure,
        ' field (0,1) holds the message, and record values come from row ROW_DATA_START.
        Dim arrSearchValueLevel(2) As String
        Dim arrSearchTypeLevel(2) As String
        Dim strSearchByLevel As String
        Dim strBackOfficeId As String
        Dim strLoginId As String
        Dim strProfileName As String
        Dim strExchangeId As String
        Dim strMarketId As String
        Dim strProductId As String
        Dim strLevel As String
        Dim strWarningsLevels() As String
        Dim strWarningCutOffPercentage As String
        Dim strWarningPercentage As String
        Dim strCategoryId As String
        Dim strWarningCategory As String
        Dim strUserId As String
        Dim strProfileId As String
        Dim strUserProfileId As String
        arrSearchTypeLevel(0) = MTMPercentage.f_MTMPID
        arrSearchValueLevel(0) = mlngMTMID
        strSearchByLevel = mobjGetDataFromServer.GetDataFromServer(MTMPercentage.SERVLET_PRE_EDIT_MTMPERCENTAGE, arrSearchTypeLevel, arrSearchValueLevel, False, Nothing)
        ' Cleared so that the id boxes filled below do not blank each other; InitializeEMS is
        ' where it becomes True again.
        mblnLoaded = False
        mobjRecordHelper = New RecordSplitter.RecordHelper(strSearchByLevel)
        If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
            MyMessage.Show(mobjRecordHelper.getField(0, 1), "", Me.Text, CustomDialogIcons.Error)
            Exit Sub
        End If

        ' All record values are read from the row at Constants.General.ROW_DATA_START.
        strLevel = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, MTMPercentage.f_MTMPLevel)
        ' mintSearchedID is later taken from the f_MTMPUSId column held in strProfileId.
        strUserId = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, MTMPercentage.f_MTMPUSId)
        strProfileId = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, MTMPercentage.f_MTMPUSId)
        mstrUserProfileID = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, MTMPercentage.f_MTMPPFID)
        strUserProfileId = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, MTMPercentage.f_MTMPPFID)
        strBackOfficeId = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, UserBean.f_BackOfficeId)
        strLoginId = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, UserBean.f_LoginId)
        strProfileName = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, UserBean.f_ProfileName)
        strExchangeId = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, MTMPercentage.f_MTMPExchangeId)
        strMarketId = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, MTMPercentage.f_MTMPMarketId)
        strProductId = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, MTMPercentage.f_MTMPSegmentId)
        strWarningPercentage = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, MTMPercentage.f_MTMPWarningPercents)
        strWarningCutOffPercentage = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, MTMPercentage.f_MTMPCutOffPercent)
        strCategoryId = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, MTMPercentage.f_MTMPCategory)
        strWarningCategory = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, MTMPercentage.f_MTMPWarningCategory)
        mstrWarningPercentage = strWarningPercentage
        mstrRowState = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, MTMPercentage.f_RowState)
        ' Flag checkboxes in grpMTMFlags follow the stored bit value.
        SetPermissionsControls(grpMTMFlags.Controls, mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, MTMPercentage.f_MTMPBITVALUE))

        ' A stored "0" or "1" selects ValueBase or MTMDeposit%Base and locks the choice; a blank
        ' one leaves the combo as it is.
        If (strWarningCategory Is Nothing = False AndAlso strWarningCategory.Trim() <> "") Then
            cboWarningCategory.SelectedItem = GetWarningTypeForMarkToMark(strWarningCategory)
            cboWarningCategory.Enabled = False
        End If

        ' An empty segment falls back to index 0, shown as "ALL".
        If strProductId = "" Then
            strProductId = 0
        End If

        txtBackOfficeID.Text = strBackOfficeId
        txtLoginID.Text = strLoginId
        mintSearchedID = CInt(strProfileId)

        txtLoginID.Enabled = False
        btnFind.Enabled = False
        txtBackOfficeID.Enabled = False
        ' A category id with no known name is shown as "ALL".
        If GetCategoryType(strCategoryId) <> "" Then
            cboCategory.Text = GetCategoryType(strCategoryId)
        Else
            cboCategory.Text = "ALL"
        End If

        mobjUtilityEMS.SetExchangeId(cboExchange, strExchangeId)
        mobjUtilityEMS.SetMarketId(cboMarket, strMarketId)
        cboMarket.Text = strMarketId
        cboProduct.Text = Product(Convert.ToInt32(strProductId))
        ' The cut-off is stored multiplied by 10000; for example, 250000 is shown as 25.
        txtCutOffPercentage.Text = Convert.ToDecimal(strWarningCutOffPercentage) / 10000

        ' The level count is the number of comma parts: "50000,100000" gives 2. Writing it to
        ' cboWarningType selects that item, whose handler then builds two boxes prefilled with 5
        ' and 10.
        strWarningsLevels = strWarningPercentage.Split(",")
        mintWarningLevels = strWarningsLevels.Length
        cboWarningType.Text = mintWarningLevels

    End Sub

    ''' <summary>
    ''' Runs from the constructor and fills only lists that need no server data; the server-backed
    ''' lists wait for InitializeEMS on load.
    ''' </summary>
    Public Sub InitializeControlsInMTM()
        txtCutOffPercentage.Clear()
        FillProductCombo()
        FillComboLevel()
        cboWarningType.Visible = True
        lblWarningPercentage.Visible = False
        InitializeWarningPercentCombo()
        grpEdit.Enabled = True
    End Sub

    ''' <summary>
    ''' Skips entries already present, so calling it again adds no duplicates; then selects "ALL".
    ''' </summary>
    Private Sub FillProductCombo()
        For i As Integer = 0 To (Product.Length - 1)
            If cboProduct.Items.Contains(Product(i)) = False Then
                cboProduct.Items.Add(Product(i))
            End If
        Next
        cboProduct.SelectedIndex = 0
    End Sub


    ''' <summary>
    ''' Item order matches the ids used by GetWarningTypeIDForMarkToMark and
    ''' GetWarningTypeForMarkToMark, with ValueBase as 0 and MTMDeposit%Base as 1; Sorted stays
    ''' False so that order holds.
    ''' </summary>
    Public Sub FillComboLevel()
        With cboWarningCategory
            .Items.Clear()
            .Items.Add("ValueBase")
            .Items.Add("MTMDeposit%Base")
            .SelectedIndex = 0
            .Sorted = False
        End With
    End Sub
    ''' <summary>
    ''' "ALL" has to stay at index 0, because ValidateInputValues treats a category index of 0 or
    ''' less as no specific category.
    ''' </summary>
    Private Sub FillComboCategory()
        With cboCategory
            .Items.Clear()
            .Items.Add("ALL") 'value 0 will deal with All Categories
            .Items.Add(Constants.General.CTGRY_SECURITIES)
            .Items.Add(Constants.General.CTGRY_COMMODITIES)
            .Sorted = False
        End With
    End Sub


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Mark To Market Profile ID
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property MTMID() As Long
        Get
            ' Setting the id only stores it; CheckMode has to run afterwards to load the record or
            ' switch to add mode.
            Return mlngMTMID
        End Get
        Set(ByVal Value As Long)
            mlngMTMID = Value
        End Set
    End Property


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This reads the selected user from the search form
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        ' Only the first entry of the 1-based result collection is used. The fill flag keeps the
        ' id boxes' handlers from blanking each other while both are written. Whatever the result,
        ' the host is shown, the search form hidden and this handler detached.
        If e Is Nothing = False AndAlso e.Users Is Nothing = False Then
            Dim objUsers As Collection = e.Users
            If objUsers.Count > 0 Then
                Dim objSelectedUser As SearchedUser
                objSelectedUser = CType(objUsers.Item(1), SearchedUser)
                ' While set, each id box's change handler leaves the other box as it is.
                mblnFillingFromSearch = True
                txtBackOfficeID.Text = objSelectedUser.BackOfficeId
                txtLoginID.Text = objSelectedUser.LoginId
                mblnFillingFromSearch = False
                mintSearchedID = objSelectedUser.Id
                mstrSearchedBackOfficeID = objSelectedUser.BackOfficeId
                mstrSearchedLoginId = objSelectedUser.LoginId
                mblnUserOrProfileIdChanged = False
            Else
            End If
        End If
        If mobjGetControlParent Is Nothing = False Then
            mobjGetControlParent.Visible = True
            mobjGetControlParent.Focus()
        End If
        If sender Is Nothing = False Then
            sender.Hide()
        End If
        If mobjfrmSearchUsers Is Nothing = False Then
            RemoveHandler mobjfrmSearchUsers.SelectionFinished, AddressOf ReceiveSelectedUser
        End If
    End Sub


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This reads the selected profile from the search form
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub ReceiveSelectedProfile(ByVal sender As Object, ByVal e As ProfileSearchEventArgs)
        ' The profile name goes into the back-office id box without the fill flag, so once loaded,
        ' that box's change handler also blanks the login id box. Either way the search form is
        ' hidden, the host shown and the handler detached.
        If e Is Nothing = False AndAlso e.Profiles Is Nothing = False Then
            Dim objProfiles As Collection = e.Profiles
            If objProfiles.Count > 0 Then
                Dim objSelectedProfile As SearchedProfile
                objSelectedProfile = CType(objProfiles.Item(1), SearchedProfile)
                txtBackOfficeID.Text = objSelectedProfile.ProfileName
                mintSearchedID = objSelectedProfile.ProfileId
                mstrSearchedProfileName = objSelectedProfile.ProfileName
                mblnUserOrProfileIdChanged = False
            Else
            End If
        End If
        If sender Is Nothing = False Then
            sender.Hide()
        End If
        If mobjGetControlParent Is Nothing = False Then
            mobjGetControlParent.Visible = True
        End If
        If mobjfrmSearchProfile Is Nothing = False Then
            RemoveHandler mobjfrmSearchProfile.SelectionFinished, AddressOf ReceiveSelectedProfile
        End If
    End Sub

    ''' <summary>
    ''' Removes every tracked level box from this control and empties the table; Nothing leaves
    ''' everything as it is. A tracked box no longer on this control is not removed from the screen,
    ''' but the final Clear still drops it from the table.
    ''' </summary>
    Public Sub ClearWarningLevelTextBoxes()
        Dim intCounter As Integer
        Dim objCustomTextBox As cmpTextbox
        Dim strControlName As String

        If mobjControlsCollection Is Nothing Then
        Else
            If mobjControlsCollection.Count > 0 Then
                For intCounter = 1 To mobjControlsCollection.Count
                    strControlName = "txtWarningLevel" & intCounter
                    If mobjControlsCollection.Contains(strControlName) Then
                        objCustomTextBox = CType(mobjControlsCollection.Item(strControlName), cmpTextbox)
                        If Me.Contains(objCustomTextBox) Then
                            Me.Controls.Remove(objCustomTextBox)
                            mobjControlsCollection.Remove(strControlName)
                        End If
                    End If
                Next
            End If
            mobjControlsCollection.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Offers 1 to 5 levels; ValidateInputValues keeps five level slots, matching this upper bound.
    ''' </summary>
    Public Sub InitializeWarningPercentCombo()
        cboWarningType.Items.Clear()
        For intCount As Integer = 1 To 5
            cboWarningType.Items.Add(intCount)
        Next
        ClearWarningLevelTextBoxes()
    End Sub

    ''' <summary>
    ''' Builds the level boxes in one row 30 pixels below the cut-off box, each 60 wide and stepping
    ''' 60 from the cut-off box's left edge; with that edge at 100, three boxes sit at 100, 160 and
    ''' 220. Tab order runs label, boxes, Save, Cancel. The table is replaced, so callers must clear
    ''' old boxes first, or those boxes stay on screen untracked.
    ''' </summary>
    Public Sub LoadTextBox(ByVal pintNumberOfWarningLevel As Integer, ByVal pblnMode As Boolean)
        Dim objCustomTextBox As New cmpTextbox
        mobjControlsCollection = New Hashtable
        Dim intPreviousCutOffTextLeft As Integer
        intPreviousCutOffTextLeft = txtCutOffPercentage.Left
        If pintNumberOfWarningLevel > 0 Then
            For intCount As Integer = 1 To pintNumberOfWarningLevel
                objCustomTextBox = New cmpTextbox
                Me.Controls.Add(objCustomTextBox)
                objCustomTextBox.Name = "txtWarningLevel" & intCount
                mobjControlsCollection.Add(objCustomTextBox.Name, objCustomTextBox)
                objCustomTextBox.Visible = True
                objCustomTextBox.Parent = Me
                objCustomTextBox.Top = txtCutOffPercentage.Top + 30
                objCustomTextBox.Left = intPreviousCutOffTextLeft
                intPreviousCutOffTextLeft += 60
                objCustomTextBox.Width = 60
                objCustomTextBox.TabIndex = lblWarningPercentage.TabIndex + intCount
                If pblnMode Then
                    objCustomTextBox.Text = FillTextBoxWithValues(intCount - 1)
                Else
                End If
            Next
            btnSave.TabIndex = lblWarningPercentage.TabIndex + pintNumberOfWarningLevel + 1
            btnCancel.TabIndex = lblWarningPercentage.TabIndex + pintNumberOfWarningLevel + 2
        Else
        End If
    End Sub

    ''' <summary>
    ''' Returns the stored level at the index divided by 10000, or "0" when the index is past the
    ''' list or the entry is empty. With "50000,,150000", index 0 gives 5, index 1 gives "0", index
    ''' 2 gives 15 and index 3 gives "0".
    ''' </summary>
    Private Function FillTextBoxWithValues(ByVal pintIndex As Integer) As String
        Dim strWarningPercent() As String
        strWarningPercent = mstrWarningPercentage.Split(",")
        If pintIndex < strWarningPercent.Length Then
            If strWarningPercent(pintIndex) = "" Then
                Return "0"
            Else
                Return Convert.ToSingle(strWarningPercent(pintIndex)) / 10000
            End If
        Else
            Return "0"
        End If

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This function concatenates all the Warning Levels
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function ConcatWarningPercentage() As String
        ' Walks level names 1 to N in order and, for each, finds the matching box among this
        ' control's direct children, so the list follows level order rather than control order.
        ' Blank boxes are skipped without adding a comma. A zero value shows a message, focuses
        ' the box and returns "", which btnSave_Click takes as a signal to stop.
        Dim objCtl As Control
        Dim objCustomTextBox As TextBox
        Dim strControlName As String
        Dim intCounter As Integer
        Dim strConcatWarning As String = ""
        If mobjControlsCollection Is Nothing Then
            Return ("")
        Else
            If mobjControlsCollection.Count > 0 Then
                For intCounter = 1 To mobjControlsCollection.Count
                    strControlName = "txtWarningLevel" & intCounter
                    For Each objCtl In Me.Controls
                        If TypeOf (objCtl) Is cmpTextbox Then
                            objCustomTextBox = objCtl
                            If objCustomTextBox.Name = strControlName Then
                                If Trim(objCustomTextBox.Text) <> "" Then
                                    If strConcatWarning <> "" Then
                                        strConcatWarning = strConcatWarning & ","
                                    Else
                                    End If
                                    If (Convert.ToSingle(objCustomTextBox.Text) = 0) = False Then
                                        ' The value is rounded to four decimals before scaling, so
                                        ' what is sent matches what the box shows.
                                        objCustomTextBox.Text = Format(Convert.ToDouble(objCustomTextBox.Text), "###.####")
                                        strConcatWarning = strConcatWarning & (Convert.ToDouble((Trim(objCustomTextBox.Text)) * 10000))
                                    Else
                                        MyMessage.Show("Warning level should not be <= 0. Please enter valid value", "", mobjGetControlParent.Text, CustomDialogIcons.Information)
                                        objCustomTextBox.Focus()
                                        Return ("")
                                    End If
                                    Exit For
                                Else
                                End If
                            End If
                        Else
                        End If
                    Next
                Next
            Else
            End If
            Return (strConcatWarning)
        End If
    End Function

    Public Function SaveMTMValues(ByVal pstrWarningPercentage As String) As Boolean
        ' The name and value arrays are parallel. Slots 0 to 8, 12 and 13 are always filled, while
        ' slots 9 to 11 are filled only in edit mode. The level column is always "1".
        Dim arrColumnName(16) As String
        Dim arrColumnValue(16) As String
        Dim strRecord As String
        Dim dblCutOff As Double
        ' The cut-off is scaled by 10000 to match the stored form; for example, 25 becomes 250000.
        dblCutOff = Convert.ToDouble(Trim(txtCutOffPercentage.Text)) * 10000

        arrColumnName(0) = Constants.MTMPercentage.f_MTMPLevel
        arrColumnValue(0) = "1"

        Dim strBackOfficeId As String = Trim(txtBackOfficeID.Text)
        Dim strLoginId As String = Trim(txtLoginID.Text)
        arrColumnName(1) = Constants.UserBean.f_BackOfficeId
        arrColumnValue(1) = strBackOfficeId

        arrColumnName(2) = Constants.MTMPercentage.f_MTMPExchangeId
        arrColumnValue(2) = mobjUtilityEMS.GetExchangeId(cboExchange)

        arrColumnName(3) = Constants.MTMPercentage.f_MTMPMarketId
        arrColumnValue(3) = mobjUtilityEMS.GetMarketId(cboMarket)

        arrColumnName(4) = MTMPercentage.f_MTMPSegmentId
        ' Array.IndexOf gives -1 for text not in Product; that value, like "ALL" at 0, is blanked
        ' below.
        arrColumnValue(4) = Array.IndexOf(Product, cboProduct.Text.Trim)

        arrColumnName(5) = Constants.MTMPercentage.f_MTMPCutOffPercent
        arrColumnValue(5) = dblCutOff.ToString

        arrColumnName(6) = Constants.MTMPercentage.f_MTMPWarningPercents
        arrColumnValue(6) = pstrWarningPercentage


        arrColumnName(7) = Constants.MTMPercentage.f_MTMPOrderType
        arrColumnValue(7) = GetOrderTypes(lstOrderType)


        arrColumnName(8) = Constants.MTMPercentage.f_MTMPCategory
        arrColumnValue(8) = mobjUtilityEMS.GetCategory(cboCategory.Text)

        arrColumnName(12) = Constants.MTMPercentage.f_MTMPWarningCategory
        arrColumnValue(12) = GetWarningTypeIDForMarkToMark(cboWarningCategory.Text)
        arrColumnName(13) = Constants.MTMPercentage.f_MTMPBITVALUE
        arrColumnValue(13) = GetPermissionFromControls(grpMTMFlags.Controls)

        ' Ids of zero or less mean no specific exchange, market or segment and are sent as empty
        ' strings; for example, product "ALL" yields index 0 and thus an empty segment id.
        If arrColumnValue(2).Trim.Length > 0 AndAlso CDbl(arrColumnValue(2).Trim) <= 0 Then
            arrColumnValue(2) = ""
        End If
        If arrColumnValue(3).Trim.Length > 0 AndAlso CDbl(arrColumnValue(3).Trim) <= 0 Then
            arrColumnValue(3) = ""
        End If
        If arrColumnValue(4).Trim.Length > 0 AndAlso CDbl(arrColumnValue(4).Trim) <= 0 Then
            arrColumnValue(4) = ""
        End If


        ' Edit mode adds the record id, its row state and its profile id so the server can update
        ' the existing row; otherwise the add request is sent.
        If mlngMTMID <> Constants.General.ADD_MODE Then
            arrColumnName(9) = Constants.MTMPercentage.f_MTMPID
            arrColumnValue(9) = mlngMTMID
            arrColumnName(10) = Constants.MTMPercentage.f_RowState
            arrColumnValue(10) = mstrRowState
            arrColumnName(11) = Constants.MTMPercentage.f_MTMPPFID
            arrColumnValue(11) = mstrUserProfileID
            strRecord = mobjGetDataFromServer.GetDataFromServer(Constants.MTMPercentage.SERVLET_EDIT_MTMPERCENTAGE, arrColumnName, arrColumnValue, False, Nothing)
        Else
            strRecord = mobjGetDataFromServer.GetDataFromServer(Constants.MTMPercentage.SERVLET_ADD_MTMPERCENTAGE, arrColumnName, arrColumnValue, False, Nothing)
        End If

        mobjRecordHelper = Nothing
        mobjRecordHelper = New RecordSplitter.RecordHelper(strRecord)
        ' Status 0 in field (0,0) means success. The server message in field (0,1) is shown in
        ' both cases, and the Boolean tells btnSave_Click whether to reset the editor.
        If (mobjRecordHelper.getField(0, 0) = 0) Then
            MyMessage.Show(mobjRecordHelper.getField(0, 1), "", Me.Text, CustomDialogIcons.Information)
            Return True
        Else
            MyMessage.Show(mobjRecordHelper.getField(0, 1), "", Me.Text, CustomDialogIcons.Information)
            Return False
        End If

    End Function

    ''' <summary>
    ''' Compares case-insensitively after trimming; anything other than the two known names,
    ''' including Nothing, gives "".
    ''' </summary>
    Private Function GetWarningTypeIDForMarkToMark(ByVal pstrWarningType As String) As String
        Dim strWarningTypeID As String = ""
        Dim strWarningType As String

        If pstrWarningType Is Nothing = True Then
            Return ""
        Else
            strWarningType = pstrWarningType.Trim().ToUpper()
        End If

        If strWarningType = "ValueBase".ToUpper() Then
            strWarningTypeID = 0
        ElseIf strWarningType = "MTMDeposit%Base".ToUpper() Then
            strWarningTypeID = 1
        End If
        Return strWarningTypeID
    End Function

    ''' <summary>
    ''' Matches exactly "0" or "1"; any other text, including a padded value, gives "".
    ''' </summary>
    Public Function GetWarningTypeForMarkToMark(ByVal pstrWarningType As String) As String
        Dim strWarningType As String = ""

        If pstrWarningType Is Nothing = True Then
            Return ""
        Else
            Select Case pstrWarningType
                Case "0"
                    strWarningType = "ValueBase"
                Case "1"
                    strWarningType = "MTMDeposit%Base"
            End Select
        End If
        Return strWarningType
    End Function
    'Check validations
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This validates all the input Values
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function ValidateInputValues() As Boolean
        ' Checks run in a fixed order, and the first failure shows its message and returns False.
        ' The exception is the cut-off number check, which records False but lets the
        ' warning-level checks run. ValidateNumber reports success as "True" and
        ' ValidCategoryEMSCombination as ""; any other text is the message shown.
        Dim blnValid As Boolean = True
        Dim objCtl As Control
        Dim objCustomTextBox As cmpTextbox
        Dim strControlName As String
        Dim intCounter As Integer
        Dim strError As String, strDummyError As String
        Dim intCounter2 As Integer
        Dim arrIntWarningLevels(4) As Integer
        Dim intCount As Integer = 0
        If cboCategory.SelectedIndex = -1 Then
            MyMessage.Show("Please Select Category", "MarkToMarket", Me.Text, CustomDialogIcons.Information)
            cboWarningType.Focus()
            Return False
        End If
        If cboExchange.SelectedIndex = -1 Then
            MyMessage.Show("Please Select Exchange", "MarkToMarket", Me.Text, CustomDialogIcons.Information)
            cboWarningType.Focus()
            Return False
        End If
        If cboMarket.SelectedIndex = -1 Then
            MyMessage.Show("Please Select Market", "MarkToMarket", Me.Text, CustomDialogIcons.Information)
            cboWarningType.Focus()
            Return False
        End If

        If cboWarningCategory.SelectedIndex < 0 Then
            MyMessage.Show("Please Select a  Warning Category", "MarkToMarket", mobjGetControlParent.Text, CustomDialogIcons.Information)
            cboWarningCategory.Focus()
            Return False
        End If
        If cboWarningType.SelectedIndex < 0 Then
            MyMessage.Show("Please Select the Number Of Levels Of Warning To Impose", "MarkToMarket", Me.Text, CustomDialogIcons.Information)
            cboWarningType.Focus()
            Return False
        End If
        ' A specific market (index above 0) requires both a specific category and a specific
        ' exchange, with index 0 counting as none.
        If cboMarket.SelectedIndex > 0 Then
            If cboCategory.SelectedIndex <= 0 Then
                MyMessage.Show("Please select any specific Category value for Market Selected", "", mobjGetControlParent.Text, CustomDialogIcons.Information)
                cboCategory.Focus()
                Return False
            End If
            If cboExchange.SelectedIndex <= 0 Then
                MyMessage.Show("Please select any specific Exchange value for Market Selected", "", mobjGetControlParent.Text, CustomDialogIcons.Information)
                cboCategory.Focus()
                Return False
            End If
        End If

        ' An empty cut-off is refused only when auto square-off is checked.
        If chkAutoSquareoff.Checked And txtCutOffPercentage.Text.Trim() = "" Then
            MyMessage.Show("CutOff Level value cannot be blank for AutoSquareOff Selected", "", mobjGetControlParent.Text, CustomDialogIcons.Information)
            txtCutOffPercentage.Focus()
            Return False
        End If
        strError = Utilities.UtilityValidateChar.ValidateNumber(True, txtCutOffPercentage.Text, 0, 9999999999, 3, 0, "10", 0)

        'validations for cboExchangeMarket 

        strDummyError = mobjUtilityEMS.ValidCategoryEMSCombination(cboCategory.Text.Trim(), cboExchange.Text.Trim(), "", cboMarket.Text.Trim, False)
        If strDummyError <> "" Then
            MyMessage.Show(strDummyError, "", Me.Text, CustomDialogIcons.Information)
            cboExchange.Focus()
            Return False
        End If

        If strError.Trim.ToUpper <> "True".Trim.ToUpper Then
            MyMessage.Show(strError, "", Me.Text, CustomDialogIcons.Information)
            txtCutOffPercentage.Clear()
            txtCutOffPercentage.Focus()
            blnValid = False
        End If
        ' Without level boxes the save is refused.
        If mobjControlsCollection Is Nothing Then
            Return False
        End If
        If mobjControlsCollection Is Nothing Then
            Return blnValid
        End If
        If mobjControlsCollection.Count > 0 Then
            For intCounter = 1 To mobjControlsCollection.Count
                strControlName = "txtWarningLevel" & intCounter
                For Each objCtl In Me.Controls
                    If TypeOf (objCtl) Is cmpTextbox Then
                        objCustomTextBox = objCtl
                        If objCustomTextBox.Name = strControlName Then

                            If objCustomTextBox.Text.Trim = "" Then
                                MyMessage.Show("Warning Levels should not be Blank !!!", "MarkToMarket", Me.Text, CustomDialogIcons.Information)
                                Return False
                            End If
                            strError = ""
                            ' Edit and add mode differ only in the first argument passed to
                            ' ValidateNumber.
                            If mlngMTMID <> Constants.General.ADD_MODE Then
                                strError = Utilities.UtilityValidateChar.ValidateNumber(False, objCustomTextBox.Text, 0, 9999999999, 0, 0, "", 10)
                            Else
                                strError = Utilities.UtilityValidateChar.ValidateNumber(True, objCustomTextBox.Text, 0, 9999999999, 0, 0, "", 10)
                            End If
                            If strError <> "True" Then
                                MyMessage.Show(strError, "", Me.Text, CustomDialogIcons.Information)
                                objCustomTextBox.Clear()
                                objCustomTextBox.Focus()
                                Return False
                            End If

                            ' Each level is kept as a rounded whole number for the ordering check
                            ' below; for example, 2.4 and 2.2 both become 2.
                            arrIntWarningLevels(intCount) = Convert.ToInt32(Convert.ToDecimal(objCustomTextBox.Text.Trim))
                            intCount = intCount + 1
                            Exit For
                        End If
                    Else
                    End If
                Next
            Next
        End If
        ' Each non-zero level must not be below the one before it; unused slots stay 0 and are
        ' skipped. Levels 10, 20, 30 pass, 10 then 5 fails, and equal levels pass.
        For intCounter2 = 1 To (arrIntWarningLevels.Length - 1)
            If arrIntWarningLevels(intCounter2) <> 0 Then
                If arrIntWarningLevels(intCounter2) < arrIntWarningLevels(intCounter2 - 1) Then
                    MyMessage.Show("Warning Levels should be higher with levels", "MarkToMarket", Me.Text, CustomDialogIcons.Information)
                    Return False
                End If
            End If
        Next
        Return blnValid
    End Function

    'Deal with Events

    Private Sub txtCutOffPercentage_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCutOffPercentage.LostFocus
        ' A numeric cut-off is rounded to at most four decimals when focus leaves the box, so
        ' "12.34567" becomes "12.3457"; other text is left for validation to report.
        If IsNumeric(Trim(txtCutOffPercentage.Text)) Then
            txtCutOffPercentage.Text = Format(Convert.ToSingle(txtCutOffPercentage.Text), "###.####")
        End If
    End Sub
    ''' <summary>
    ''' Typing a back-office id blanks the login id, and the reverse happens below, so only one of
    ''' them identifies the user. The guard flag stops the cleared box's own handler from blanking
    ''' this one in turn.
    ''' </summary>
    Private Sub txtUSBackOfficeID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBackOfficeID.TextChanged
        If mblnFillingFromSearch = False And mblnLoaded = True Then
            mblnFillingFromSearch = True
            txtLoginID.Text = ""
            mblnFillingFromSearch = False
        End If
    End Sub

    ''' <summary>
    ''' Mirror of txtUSBackOfficeID_TextChanged for the login id box.
    ''' </summary>
    Private Sub txtLoginID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLoginID.TextChanged
        If mblnFillingFromSearch = False And mblnLoaded = True Then
            mblnFillingFromSearch = True
            txtBackOfficeID.Text = ""
            mblnFillingFromSearch = False
        End If
    End Sub

    ''' <summary>
    ''' Central mode switch, run after MTMID or ProfileId changes. Both modes start from cleared
    ''' controls and no level boxes. Edit mode locks the user, category, exchange, market and
    ''' product fields and loads the record. Add mode unlocks them and, when the list supplies both
    ''' a login id and a back-office id, prefills them with the cross-clearing turned off.
    ''' </summary>
    Public Sub CheckMode()
        ClearWarningLevelTextBoxes()
        ResetControls(Me.Controls)
        mobjControlsCollection = Nothing
        cboWarningType.Enabled = True
        cboWarningCategory.Enabled = True
        If mlngMTMID <> Constants.General.ADD_MODE Then
            mblnUserOrProfileIdChanged = False
            txtLoginID.Enabled = False
            btnFind.Enabled = False
            txtBackOfficeID.Enabled = False
            cboProduct.Enabled = False
            cboMarket.Enabled = False
            cboExchange.Enabled = False
            cboCategory.Enabled = False
            mobjRecordHelper = Nothing
            FillControlsWithValues()
        Else
            cboProduct.Enabled = True
            cboMarket.Enabled = True
            cboExchange.Enabled = True
            cboCategory.Enabled = True
            grpLevel.Enabled = True
            grpExchange.Enabled = True
            If mobjListMarkToMarket Is Nothing = False Then
                If mobjListMarkToMarket.LoginId Is Nothing = False And mobjListMarkToMarket.BackofficeId Is Nothing = False Then
                    mblnLoaded = False
                    txtLoginID.Text = mobjListMarkToMarket.LoginId
                    txtBackOfficeID.Text = mobjListMarkToMarket.BackofficeId
                End If

            End If
        End If
    End Sub


    ''' <summary>
    ''' Maps a category name case-insensitively to its id constant; "ALL", unknown names and Nothing
    ''' give "".
    ''' </summary>
    Public Function GetCategoryTypeId(ByVal pstrCategory As String) As String
        Dim strCategoryId As String = ""
        Dim strCtgryName As String

        If pstrCategory Is Nothing = True Then
            Return ""
        Else
            strCtgryName = pstrCategory.Trim().ToUpper()
        End If

        If strCtgryName = CTGRY_SECURITIES.ToUpper() Then
            strCategoryId = CTGRY_SECURITIES_VALUE
        ElseIf strCtgryName = CTGRY_COMMODITIES.ToUpper() Then
            strCategoryId = CTGRY_COMMODITIES_VALUE
        End If
        Return strCategoryId
    End Function

    ''' <summary>
    ''' Matches the value against the product names, not their indexes. Nothing, blank or "0", and
    ''' any unmatched value all show "ALL", and the Finally block sets the text even if the lookup
    ''' throws.
    ''' </summary>
    Public Sub SetProductId(ByRef pcboProduct As ComboBox, ByVal pstrValue As String)
        Dim strProductId As String = Product(0)
        Dim i As Integer = 0
        Try

            If pstrValue Is Nothing OrElse pstrValue.Trim.Length = 0 OrElse pstrValue.Trim = "0" Then
                pcboProduct.Text = strProductId
                Exit Sub
            End If

            For i = 0 To Product.Length - 1
                If pstrValue = Product(i).ToString Then
                    strProductId = Product(i)
                    Exit For
                End If
            Next
        Catch

        Finally
            pcboProduct.Text = strProductId
        End Try

    End Sub

    'All controls should be cleared before filling with new values
    Private Sub ResetControls(ByRef pobjControls As Control.ControlCollection)
        ' Matching uses the exact runtime type name, so a subclass of one of these controls is not
        ' reset unless the constant names it. Group boxes and panels are entered recursively.
        ' Setting combo indexes to -1 fires their SelectedIndexChanged handlers.
        Dim objControl As Control
        For Each objControl In pobjControls
            If objControl.GetType().ToString() = TYPE_TEXT_BOX Then
                objControl.Text = ""
            End If
            If objControl.GetType().ToString() = TYPE_CHECK_BOX Then
                CType(objControl, CheckBox).Checked = False
            End If
            If objControl.GetType().ToString() = TYPE_COMBO_BOX Then
                CType(objControl, ComboBox).SelectedIndex = -1
            End If
            If objControl.GetType().ToString() = TYPE_GROUP_BOX Then
                ResetControls(objControl.Controls)
            End If
            If objControl.GetType().ToString() = TYPE_LIST_BOX Then
                CType(objControl, ListBox).ClearSelected()
            End If
            If objControl.GetType().ToString() = TYPE_PANEL Then
                ResetControls(objControl.Controls)
            End If
        Next
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This fills all the EMS Controls
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub InitializeEMS()

        ' Fills the server-backed lists and then sets mblnLoaded, so blanking the id boxes just
        ' after also runs their cross-clear. The id boxes are left disabled, so the user search is
        ' the way to pick a user.
        If mobjUtilityEMS Is Nothing = False Then
            mobjUtilityEMS.FillExchangeCombo(cboExchange, True)
            mobjUtilityEMS.FillMarketCombo(cboMarket, True)
            FillComboCategory()
            GetOrderTypes(lstOrderType)
            btnFind.Enabled = True
            cboWarningCategory.Enabled = True
            Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
            mblnLoaded = True

            txtBackOfficeID.Text = ""
            txtLoginID.Text = ""

            txtBackOfficeID.Enabled = False
            txtLoginID.Enabled = False

            'Removing Empty String From cboExchange if the User Does not belong to any exchange

            cboExchange.Items.Remove("")
        End If
    End Sub
    ''' <summary>
    ''' When the host form has no Accept or Cancel button, btnSave or btnCancel is assigned if
    ''' allowed; when the host already holds ours and use is now off, it is removed. Buttons
    ''' belonging to anything else are left alone, compared by window handle. The base call comes
    ''' last, so the parent-changed event is raised after these assignments.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Me.ParentForm Is Nothing = False Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then
                    Me.ParentForm.AcceptButton = btnSave
                End If
            Else
                If CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = btnSave.Handle.ToInt32 Then
                    If mblnUseAcceptButton = False Then
                        Me.ParentForm.AcceptButton = Nothing
                    End If
                End If
            End If
            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then
                    Me.ParentForm.CancelButton = btnCancel
                End If
            Else
                If CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = btnCancel.Handle.ToInt32 Then
                    If mblnUseCancelButton = False Then
                        Me.ParentForm.CancelButton = Nothing
                    End If
                End If
            End If
        End If
        MyBase.OnParentChanged(e)

    End Sub

#End Region

End Class
