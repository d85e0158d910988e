' A Windows Forms user control that searches trading-right records through a server call, lists
' them, and opens a detail editor to add, edit or delete them. The search panel, product combo and
' level and permission combos fill a fixed array of named parameters. btnFind_Click sends that
' array and hands the reply text to the list. The detail editor is either a separate form supplied
' through CalledForm with its TradingRights object, or the embedded ctlTradingRights docked below
' the list by ShowTradingRights. The ProfileId, BackOfficeId and DoRefresh setters start a search
' themselves, and the searches they start need Load to have run first.
Imports Constants
Imports Utilities
Imports CommonDialog
Imports Constants.TradingRights


Public Class ListTradingRights
    Inherits GUI.cmpUserControl

    ''' <summary>
    ''' Parameter names and values travel as parallel arrays; the declared upper bound of 13 gives
    ''' 14 slots, of which slots 0 to 12 are filled, in the order listed by the TRADING_RIGHTS enum.
    ''' </summary>
    Private mstrFetchParameterNames(13) As String
    Private mstrFetchParameterValues(13) As String
    ''' <summary>
    ''' Shared server-access object obtained in Load; every search and delete goes through it, so it
    ''' is Nothing until Load runs outside the designer.
    ''' </summary>
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks

    ''' <summary>
    ''' Form hosting this control; Close closes it, Add and Edit copy its MdiParent, and the called
    ''' form's Closing handler shows it again.
    ''' </summary>
    Private mobjGetControlParent As Form
    Private mobjTradingRights As TradingRights
    Private mobjCalledForm As Form
    Private mblnMDIChild As Boolean
    Private mblnDoRefresh As Boolean
    Private mstrProfileId As String
    Private mstrProfileName As String
    Private mblnShowTradingRights As Boolean
    Private mstrUSLoginId As String
    Private mstrUSBackofficeId As String

    Private mobjBusinessLogic As Utilities.BusinessLogic
    Private mblnProfileVisible As Boolean
    ''' <summary>
    ''' These three flags are read in OnParentChanged, so they only affect the parent form's default
    ''' buttons if set before the control is parented.
    ''' </summary>
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
    Private mblnDockableSearchPnlReq As Boolean = True

    ''' <summary>
    ''' The order matters: btnFind_Click treats index 1 as IntraDay and index 2 as Delivery, and
    ''' index 0 adds nothing to the segment value.
    ''' </summary>
    Private Product As String() = {"ALL", "IntraDay", "Delivery"}

    ''' <summary>
    ''' Returns the embedded editor's accept button only while the detail panel is docked, which
    ''' ShowTradingRights(True) does; otherwise Nothing.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As Button

        Get
            If pnlTradingRights.Dock <> DockStyle.None Then
                GetAcceptButton = ctlTradingRights.GetAcceptButton
            Else
                GetAcceptButton = Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Stores the host form and passes it on to the embedded editor so both close and re-show the
    ''' same form.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As Form

        Set(ByVal Value As Form)

            mobjGetControlParent = Value
            ctlTradingRights.GetParentForm = mobjGetControlParent

        End Set
    End Property


    Public Property IsMdiChild() As Boolean
        Get
            IsMdiChild = mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
            ctlTradingRights.IsMdiChild = mblnMDIChild
        End Set
    End Property
    ''' <summary>
    ''' Assigning a form also hooks its Closing event so that closing it hides it instead; assigning
    ''' Nothing only clears the field.
    ''' </summary>
    Public Property CalledForm() As Form
        Get
            CalledForm = mobjCalledForm
        End Get
        Set(ByVal Value As Form)
            mobjCalledForm = Value
            If mobjCalledForm Is Nothing = False Then
                AddHandler mobjCalledForm.Closing, AddressOf CalledForm_Closing
            End If
        End Set
    End Property
    Public Property TradingRights() As TradingRights
        Get
            TradingRights = mobjTradingRights
        End Get
        Set(ByVal Value As TradingRights)
            mobjTradingRights = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting True runs a search immediately; False only stores the flag.
    ''' </summary>
    Public WriteOnly Property DoRefresh() As Boolean
        Set(ByVal Value As Boolean)
            mblnDoRefresh = Value
            If mblnDoRefresh Then btnFind_Click(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' The setter always calls GetData, so assigning Nothing while ProfileId is also Nothing clears
    ''' the list and the selected account.
    ''' </summary>
    Public Property BackOfficeId() As String
        Get
            BackOfficeId = mstrUSBackofficeId
        End Get
        Set(ByVal Value As String)
            mstrUSBackofficeId = Value
            If Not mstrUSBackofficeId Is Nothing Then
                ctlSearchControl.SelectedAccount = mstrUSBackofficeId
            End If
            GetData()
        End Set
    End Property
    Public Property LoginId() As String
        Get
            LoginId = mstrUSLoginId
        End Get
        Set(ByVal Value As String)
            mstrUSLoginId = Value
        End Set
    End Property
    ''' <summary>
    ''' A non-Nothing profile id triggers a search first and then links the embedded editor to this
    ''' list and passes it the id.
    ''' </summary>
    Public Property ProfileId() As String
        Get
            ProfileId = mstrProfileId
        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value
            'IN case of Instructions searching user need not to select a profile name
            'Therefore by default it should populate the data
            If Not mstrProfileId Is Nothing Then
                GetData()
                ctlTradingRights.ListTradingRights = Me
                ctlTradingRights.ProfileId = mstrProfileId
            End If
        End Set
    End Property
    Public Property ProfileName() As String
        Get
            ProfileName = mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
            If Not mstrProfileName Is Nothing Then
                ctlTradingRights.ProfileName = mstrProfileName
            End If
        End Set
    End Property
    ''' <summary>
    ''' True docks the detail editor under the list and locks the filters; False releases the
    ''' filters and undocks the editor panel.
    ''' </summary>
    Public Property ShowTradingRights() As Boolean
        Get
            ShowTradingRights = mblnShowTradingRights
        End Get
        Set(ByVal Value As Boolean)
            mblnShowTradingRights = Value
            If mblnShowTradingRights = False Then


                ' Product, level and permission combos are unlocked even when GetData has locked
                ' the account search fields.
                pnlFind.Enabled = True
                cboProduct.Enabled = True
                cboTRLevel.Enabled = True
                cboTRPermission.Enabled = True
                ' The search fields stay disabled while the list is bound to an account or profile.
                If btnFind.Enabled Then
                    ctlSearchControl.EnableControls(True)
                End If
                pnlTradingRights.BorderStyle = BorderStyle.None
                pnlTradingRights.Dock = DockStyle.None


            Else
                ctlSearchControl.EnableControls(False)
                cboProduct.Enabled = False
                cboTRLevel.Enabled = False
                cboTRPermission.Enabled = False

                ' Fixed height for the docked detail panel; the panel takes the bottom edge and
                ' the editor fills it.
                pnlTradingRights.Height = 380

                ctlTradingRights.Dock = DockStyle.Fill
                pnlTradingRights.BorderStyle = BorderStyle.Fixed3D
                pnlTradingRights.Dock = DockStyle.Bottom

            End If
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            ProfileVisible = mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            mblnProfileVisible = Value
            ctlTradingRights.ProfileVisible = Value
        End Set
    End Property
    Public Property UseAcceptButton() As Boolean
        Get
            UseAcceptButton = mblnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseAcceptButton = Value
        End Set
    End Property
    Public Property UseCancelButton() As Boolean
        Get
            UseCancelButton = mblnUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseCancelButton = Value
        End Set
    End Property

    Public Property MakeSearchPnlDockable() As Boolean
        Get
            Return mblnDockableSearchPnlReq
        End Get
        Set(ByVal Value As Boolean)
            mblnDockableSearchPnlReq = Value
        End Set
    End Property

    ''' <summary>
    ''' When neither an account nor a profile is set the list is emptied; otherwise the search
    ''' fields are locked, Find and Close are disabled, and a search runs at once.
    ''' </summary>
    Public Overloads Sub GetData()

        If mstrUSBackofficeId Is Nothing And mstrProfileId Is Nothing Then
            ctlSearchControl.SelectedAccount = ""
            ctlInheritedList.Items.Clear()

        Else
            pnlFind.Enabled = True
            ctlSearchControl.EnableControls(False)
            ctlInheritedList.Enabled = True
            btnFind.Enabled = False
            cmdClose.Enabled = False
            ' Calling the handler directly still runs the search even though btnFind was just
            ' disabled.
            btnFind_Click(Me, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Adds each product name only if it is missing, so repeated calls do not duplicate entries,
    ''' then selects "ALL".
    ''' </summary>
    Private Sub FillProductCombo()
        Dim lintLoopIndex As Integer

        For lintLoopIndex = 0 To Product.Length - 1
            If cboProduct.Items.Contains(Product(lintLoopIndex)) = False Then
                cboProduct.Items.Add(Product(lintLoopIndex))
            End If
        Next

        cboProduct.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Rebuilds every parameter value, queries the list servlet and shows the reply; any exception
    ''' resets the cursor and is shown in an error dialog.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click

        Try
            'If not Editing then Do the normal stuff else Edit the record
            If ctlInheritedList.Focused = False Then

                ' Because OnParentChanged can make btnFind the form's accept button, pressing
                ' Enter while the list has focus arrives here and goes to editing instead.
                Me.Cursor = Cursors.WaitCursor

                ' Values are reset to empty strings first, so any filter left unset is sent as ""
                ' rather than a value from the previous search.
                EmptyValuesArray()
                ctlInheritedList.Items.Clear()

                ' Exchange and market ids of "0" mean no selection and leave their slots empty.
                If ctlSearchControl.SelectedExchangeId <> "0" Then mstrFetchParameterValues(0) = ctlSearchControl.SelectedExchangeId
                Dim intChange As Integer
                ' Segment and product combine into one number: segment 3 with IntraDay gives 53,
                ' segment 3 with Delivery gives 63, no segment with Delivery gives 60.
                If ctlSearchControl.SelectedSegmentId <> 0 Then
                    intChange = CInt(ctlSearchControl.SelectedSegmentId)

                    If cboProduct.SelectedIndex <> 0 Then

                        If cboProduct.SelectedIndex = 1 Then

                            intChange = intChange + 50

                        ElseIf cboProduct.SelectedIndex = 2 Then

                            intChange = intChange + 60

                        End If


                    End If

                Else

                    If cboProduct.SelectedIndex <> 0 Then

                        If cboProduct.SelectedIndex = 1 Then

                            intChange = 50

                        ElseIf cboProduct.SelectedIndex = 2 Then

                            intChange = 60

                        End If
                    End If


                End If

                ' When there is neither a segment nor a product choice, intChange stays 0 and the
                ' segment slot remains empty.
                If intChange <> 0 Then mstrFetchParameterValues(1) = intChange

                If ctlSearchControl.SelectedMarketId <> "0" Then mstrFetchParameterValues(2) = ctlSearchControl.SelectedMarketId
                ' The account, profile name, profile id and selected id are always copied, even
                ' when empty or Nothing.
                mstrFetchParameterValues(3) = ctlSearchControl.SelectedAccount
                If ctlSearchControl.SelectedSymbol <> "" Then mstrFetchParameterValues(4) = ctlSearchControl.SelectedSymbol
                If ctlSearchControl.SelectedInstrumentName <> "" Then mstrFetchParameterValues(5) = ctlSearchControl.SelectedInstrumentName
                If ctlSearchControl.SelectedSeries <> "" Then mstrFetchParameterValues(6) = ctlSearchControl.SelectedSeries
                If ctlSearchControl.SelectedOptionType <> "" Then mstrFetchParameterValues(7) = ctlSearchControl.SelectedOptionType
                mstrFetchParameterValues(8) = mstrProfileName
                mstrFetchParameterValues(9) = mstrProfileId
                mstrFetchParameterValues(10) = ctlSearchControl.SelectedId

                Dim lobjTRItem As TRItem
                ' The first combo entry has an empty ID, so choosing it sends "" just like having
                ' no selection.
                lobjTRItem = cboTRPermission.SelectedItem
                If lobjTRItem Is Nothing = False Then

                    mstrFetchParameterValues(11) = lobjTRItem.ID

                End If
                lobjTRItem = Nothing

                lobjTRItem = cboTRLevel.SelectedItem
                If lobjTRItem Is Nothing = False Then

                    mstrFetchParameterValues(12) = lobjTRItem.ID

                End If
                Dim lstrServerData As String
                ' The reply is one delimited text; RecordHelper splits it so row 0 can be checked
                ' for a status flag and message.
                lstrServerData = mobjGetDataFromServer.GetDataFromServer(SERVLET_NAME_LIST_TRADING_RIGHT, mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing)
                Dim lobjRecord As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(lstrServerData)

                ' The reply goes to the list only when row 0 field 0 is not "1" and field 1 is not
                ' "NULL"; any other reply shows field 1 as an error.
                If lobjRecord.getField(0, 0) <> "1" And lobjRecord.getField(0, 1) <> "NULL" Then
                    ctlInheritedList.SetMessage(lstrServerData)
                Else
                    CommonDialog.MyMessage.Show(lobjRecord.getField(0, 1), "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Error)
                End If
                Me.Cursor = Cursors.Default
            Else
                btnEdit_Click(sender, e)
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Clears all 14 value slots, including the one no parameter name is set for.
    ''' </summary>
    Private Sub EmptyValuesArray()
        Dim intLoopIndex As Integer

        For intLoopIndex = 0 To mstrFetchParameterValues.Length - 1
            mstrFetchParameterValues(intLoopIndex) = ""
        Next

    End Sub

    ''' <summary>
    ''' Does nothing on an empty list; with a selection it opens either the separate called form or
    ''' the embedded editor, passing the first selected row's text as the record id.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        If ctlInheritedList.Items.Count > 0 Then
            If ctlInheritedList.SelectedItems.Count > 0 Then
                If mobjCalledForm Is Nothing = False Then

                    'If the form is MdiChild then the MdiParent property should be the same as
                    'that of the Calling Form. 
                    If mblnMDIChild Then
                        mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
                    End If

                    mobjCalledForm.Show()
                    mobjCalledForm.Activate()
                    ' Each edit grows the called editor by 40 pixels high and 10 wide before
                    ' loading the record.
                    If Not mobjTradingRights Is Nothing Then
                        mobjTradingRights.Height = mobjTradingRights.Height + 40
                        mobjTradingRights.Width = mobjTradingRights.Width + 10
                        mobjTradingRights.CallingForm = mobjGetControlParent
                        ' CInt throws on non-numeric row text; when reached through btnFind_Click
                        ' the exception lands in that method's Catch.
                        mobjTradingRights.Id = CInt(ctlInheritedList.SelectedItems.Item(0).Text)
                        mobjTradingRights.CheckMode()
                    End If
                Else
                    ' With no separate form, the embedded editor is docked below the list and
                    ' loaded with the selected id.
                    ShowTradingRights = True

                    ctlTradingRights.ListTradingRights = Me
                    ctlTradingRights.Id = CInt(ctlInheritedList.SelectedItems.Item(0).Text)
                    ctlTradingRights.CheckMode()
                End If
            Else
                CommonDialog.MyMessage.Show("There is no Trading Right Selected", "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closing goes through the host form, so CalledForm_Closing logic on other forms is not
    ''' involved here.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        'The Form on which this User control is placed should be closed on cmdClose_Click
        If mobjGetControlParent Is Nothing = False Then
            mobjGetControlParent.Close()
        End If

    End Sub

    ''' <summary>
    ''' Opens the editor with id 0, the value this add path passes instead of a selected row's id,
    ''' after copying the search panel's account and login into this control.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim lobjForm As Form
        mstrUSBackofficeId = ctlSearchControl.SelectedAccount
        mstrUSLoginId = ctlSearchControl.SelectedLoginId
        If mobjCalledForm Is Nothing = False Then
            'If there is an instance of the form already open then just Activate
            'that and get the details to be shown.
            If mobjCalledForm.MdiParent Is Nothing = False Then
                ' Looks for the called form among the host's MDI children by comparing window
                ' handles; a match is reused without resizing or re-showing.
                For Each lobjForm In mobjGetControlParent.MdiParent.MdiChildren()
                    If mobjCalledForm.Handle.GetHashCode = lobjForm.Handle.GetHashCode() Then
                        lobjForm.Activate()
                        If Not mobjTradingRights Is Nothing Then
                            mobjTradingRights.CallingForm = mobjGetControlParent
                            mobjTradingRights.Id = 0
                            mobjTradingRights.CheckMode()
                        End If
                        ' Return skips the Show and resize steps below for a form that is already
                        ' open.
                        Return
                    End If
                Next
            End If

            'If the form is MdiChild then the MdiParent property should be the same as
            'that of the Calling Form. 
            If mblnMDIChild Then
                mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
            End If

            mobjCalledForm.Show()
            mobjCalledForm.Activate()

            If Not mobjTradingRights Is Nothing Then
                ' The add path grows the form by 140 pixels, more than the 40 used when editing.
                mobjTradingRights.Height = mobjTradingRights.Height + 140 'Set the height when User control is shown defaultly
                mobjTradingRights.Width = mobjTradingRights.Width + 10
                mobjTradingRights.CallingForm = mobjGetControlParent
                mobjTradingRights.Id = 0
                mobjTradingRights.CheckMode()
            End If
        Else
            ' Same embedded-editor path as editing, but with id 0.
            ShowTradingRights = True
            ctlTradingRights.ListTradingRights = Me
            ctlTradingRights.Id = 0
            ctlTradingRights.CheckMode()
        End If
    End Sub

    ''' <summary>
    ''' Server access, login details and the product combo are set up only at run time; the
    ''' remaining setup also runs in the designer.
    ''' </summary>
    Private Sub ListTradingRights_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If modGeneralUtility.IsInDesignerMode = False Then
            mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance()
            ctlSearchControl.LoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
            FillProductCombo()
        End If

        ' These settings reach the search panel once, at load; changing ProfileVisible afterwards
        ' updates only the embedded editor.
        ctlSearchControl.ShowProfile = mblnProfileVisible
        ctlSearchControl.DisableBuyIntra = False
        ctlSearchControl.ShowIntraDay = False
        ctlSearchControl.ShowBuySell = False

        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_TRADINGRIGHTS

        ' Names are filled once here, so a search started by a setter before Load sends empty
        ' names and uses a Nothing server object, which ends in the Catch.
        mstrFetchParameterNames(0) = SearchConstants.PARAMEXCHANGE
        mstrFetchParameterNames(1) = SearchConstants.PARAMSEGMENT
        mstrFetchParameterNames(2) = SearchConstants.PARAMMARKET
        mstrFetchParameterNames(3) = UserBean.f_BackOfficeId
        mstrFetchParameterNames(4) = Constants.TradingRights.f_Symbol
        mstrFetchParameterNames(5) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrFetchParameterNames(6) = SearchConstants.PARAMSERIES
        mstrFetchParameterNames(7) = SearchConstants.PARAMOPTIONTYPE
        mstrFetchParameterNames(8) = SearchConstants.PARAMPROFILENAME
        mstrFetchParameterNames(9) = Constants.TradingRights.f_PfId
        mstrFetchParameterNames(10) = Constants.TradingRights.f_Id
        mstrFetchParameterNames(11) = AccesscontrolConstants.PARAMTRADINGRIGHTPERMISSIONS
        mstrFetchParameterNames(12) = Constants.TradingRights.f_UserLevel

        ctlTradingRights.ListTradingRights = Me
        cboTRLevel.DisplayMember = "Text"
        cboTRPermission.DisplayMember = "Text"
        cboTRLevel.Items.Clear()
        ' Each combo starts with a blank entry whose ID is "", then entries whose IDs are the enum
        ' values as text, e.g. Group becomes "2".
        cboTRLevel.Items.Add(New TRItem("", " "))
        cboTRLevel.Items.Add(New TRItem(CStr(LEVEL.RIGHTS_FOR_GROUP), "Group"))
        cboTRLevel.Items.Add(New TRItem(CStr(LEVEL.RIGHTS_FOR_INDIVIDUAL), "Individual"))
        cboTRLevel.Items.Add(New TRItem(CStr(LEVEL.RIGHTS_FOR_SYSTEM), "System"))

        cboTRPermission.Items.Clear()
        cboTRPermission.Items.Add(New TRItem("", " "))
        cboTRPermission.Items.Add(New TRItem(CStr(PERMISSION.COMPLETE_GRANT), "Complete Grant"))
        cboTRPermission.Items.Add(New TRItem(CStr(PERMISSION.COMPLETELY_BLOCKED), "Completly Blocked"))
        cboTRPermission.Items.Add(New TRItem(CStr(PERMISSION.PARTILLY_BLOCKED), "Partially Blocked"))

    End Sub

    ''' <summary>
    ''' CByte throws OverflowException for any component outside 0 to 255, so callers must pass
    ''' byte-range values.
    ''' </summary>
    Public Sub setThemeColors(ByVal gintFontR As Integer, ByVal gintFontG As Integer, ByVal gintFontB As Integer)
        lblLevel.ForeColor = System.Drawing.Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
        lblPermission.ForeColor = System.Drawing.Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
    End Sub

    ''' <summary>
    ''' After a column resize finishes the search is run again, refilling the list.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind_Click(Me, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Set only by MainFormIsActuallyClosed; while False, the called form's Closing event is
    ''' cancelled and the form hidden.
    ''' </summary>
    Private mblnMainFormIsActuallyClosed As Boolean
    ''' <summary>
    ''' Must be called before the called form is closed for good, otherwise its Closing handler
    ''' keeps cancelling the close.
    ''' </summary>
    Public Sub MainFormIsActuallyClosed()
        mblnMainFormIsActuallyClosed = True
        ctlTradingRights.Close()
    End Sub

    ''' <summary>
    ''' Hides the editor form and re-shows the host form instead of closing it, keeping the same
    ''' instance for later Add and Edit calls.
    ''' </summary>
    Private Sub CalledForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If mblnMainFormIsActuallyClosed = False Then
            sender.Hide()
            e.Cancel = True
            If IsNothing(mobjGetControlParent) = False Then
                mobjGetControlParent.Show()
            End If
        Else
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' Takes over the host form's Accept and Cancel buttons only when it has none and the flags
    ''' allow, and releases them only when they are this control's own buttons and the flag is off.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        'This is being done for the first time when we add this control and later on the defaults may change.
        If Not Me.ParentForm Is Nothing Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton = True Then Me.ParentForm.AcceptButton = Me.btnFind
            ElseIf CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32() = Me.btnFind.Handle.ToInt32() AndAlso _
                mblnUseAcceptButton = False Then
                Me.ParentForm.AcceptButton = Nothing
            End If
            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton = True Then Me.ParentForm.CancelButton = Me.cmdClose
            ElseIf CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32() = Me.cmdClose.Handle.ToInt32() AndAlso _
                mblnUseCancelButton = False Then
                Me.ParentForm.CancelButton = Nothing
            End If
        Else
            ' Without a parent form the Find and Close buttons are hidden.
            Me.btnFind.Visible = False
            Me.cmdClose.Visible = False
        End If

        MyBase.OnParentChanged(e)
    End Sub

    ''' <summary>
    ''' Deletes all selected rows in one request and re-runs the search on success; an empty list
    ''' returns silently and no selection shows a message.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim lobjRecord As RecordSplitter.RecordHelper = Nothing
        Dim lstrServerData As String
        Dim lstrDeleteParameterName(3) As String
        Dim lstrDeleteParameterValues(3) As String
        Dim lstrTradingRightIDs As String

        If ctlInheritedList.Items.Count <= 0 Then Exit Sub
        If ctlInheritedList.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("There is no Trading Right Selected", "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        Try
            If CommonDialog.MyMessage.Show("Are you sure you want to Delete the selected Trading Right Record ?", "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question) = CommonDialog.CustomDialogResults.Yes Then

                lstrDeleteParameterName(0) = Constants.TradingRights.f_Id
                ' This value is overwritten below by the comma-joined list of all selected ids.
                lstrDeleteParameterValues(0) = ctlInheritedList.SelectedItems(0).Text

                lstrTradingRightIDs = ""
                ' Builds the id list without a leading comma, e.g. rows 4, 7 and 9 give "4,7,9".
                For lintLoopIndex As Integer = 0 To ctlInheritedList.SelectedItems.Count - 1
                    If lintLoopIndex <> 0 Then
                        lstrTradingRightIDs = lstrTradingRightIDs + "," + ctlInheritedList.SelectedItems.Item(lintLoopIndex).Text
                    Else
                        lstrTradingRightIDs = ctlInheritedList.SelectedItems.Item(lintLoopIndex).Text
                    End If
                Next
                lstrDeleteParameterValues(0) = lstrTradingRightIDs

                ' Only slot 0 of the four-slot arrays is filled; the id list goes under the single
                ' id parameter name.
                lstrServerData = mobjGetDataFromServer.GetDataFromServer(SERVLET_NAME_DELETE_TRADING_RIGHT, lstrDeleteParameterName, lstrDeleteParameterValues, False, Nothing)
                lobjRecord = New RecordSplitter.RecordHelper(lstrServerData)

                ' CInt on a non-numeric status throws and is handled by the Catch below.
                If CInt(lobjRecord.getField(0, 0)) = SUCCESS_FLAG Then
                    btnFind_Click(Me, New System.EventArgs())
                Else
                    CommonDialog.MyMessage.Show(lobjRecord.getField(0, 1), "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Error)
                End If
            End If
        Catch ex As Exception
            ' If the reply was already parsed, its message field is shown instead of the exception
            ' text.
            If lobjRecord Is Nothing Then
                CommonDialog.MyMessage.Show(ex.Message, "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Error)
            Else
                CommonDialog.MyMessage.Show(lobjRecord.getField(0, 1), "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Error)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Double-clicking a row behaves like the Edit button.
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick

        btnEdit_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Level codes whose text form becomes the level combo's item IDs and is sent in slot 12.
    ''' </summary>
    Public Enum LEVEL As Integer
        RIGHTS_FOR_INDIVIDUAL = 1
        RIGHTS_FOR_GROUP = 2
        RIGHTS_FOR_SYSTEM = 3
    End Enum

    ''' <summary>
    ''' Permission codes whose text form becomes the permission combo's item IDs and is sent in slot
    ''' 11.
    ''' </summary>
    Public Enum PERMISSION As Integer
        COMPLETELY_BLOCKED = 1
        PARTILLY_BLOCKED = 2
        COMPLETE_GRANT = 3
    End Enum

    ''' <summary>
    ''' Names the parameter slot indexes used in Load and btnFind_Click; SIZE equals the number of
    ''' slots that are filled.
    ''' </summary>
    Public Enum TRADING_RIGHTS As Integer
        Exchange = 0
        Segment = 1
        Market = 2
        BackOfficeId = 3
        Symbol = 4
        InstrumentName = 5
        Series = 6
        OptionType = 7
        ProfileName = 8
        ProfileId = 9
        TRID = 10
        TRPermissions = 11
        TRUserLevel = 12
        SIZE = 13
    End Enum

End Class
