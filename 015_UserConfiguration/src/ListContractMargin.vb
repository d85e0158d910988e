' Lists contract margin records from the server and lets the user find, add, edit and delete them,
' either in an embedded editor panel or in a separate called form. A search copies the search
' control's selections into a pair of parallel name/value arrays indexed by CONTRACT_MARGIN. It
' then calls GetDataFromServer with RefreshForm as the callback, and RefreshForm marshals the
' parsed reply onto the UI thread to fill or clear the list. The Load handler must run first: it
' obtains the server helper, writes the parameter names and sets the flag without which replies
' are ignored. Setting BackofficeId or ProfileId binds the list to that account or profile, locks
' the search fields and runs the search at once.
Imports System.Windows
Imports System.Windows.Forms
Imports Utilities
Imports RecordSplitter
Imports HTTPRequestHelper.HTTPHelper
Imports Constants
Imports System.Reflection
Imports System.ComponentModel

Imports DataForStocks.GetDataForStocks
Imports Infrastructure.Logger
Imports GUI.Constants

Imports ContractSelector

Imports SearchControl.SearchControl

Imports CommonDialog
Imports InheritedList.InheritedList

Public Class ListContractMargin
    Inherits GUI.cmpUserControl

    ''' <summary>
    ''' Assigned in the Load handler and Nothing before it; every list request and every delete goes
    ''' through this helper.
    ''' </summary>
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Host form of this control: Close closes it, it is shown again when the called form hides,
    ''' and its MdiParent is lent to the called form.
    ''' </summary>
    Private mobjGetControlParent As Form
    Private mobjContractMargin As ContractMargin
    ''' <summary>
    ''' When set, Edit and Add open this form instead of the embedded editor; its Closing event is
    ''' hooked so that closing it only hides it.
    ''' </summary>
    Private mobjCalledForm As Form
	Private mblnMDIChild As Boolean
	Private mblnDoRefresh As Boolean
	Private mstrProfileId As String
	Private mstrProfileName As String
    Private mblnShowContractMargin As Boolean
    Private mstrUSBackofficeId As String
    Private mstrUSLoginId As String
    ''' <summary>
    ''' Parallel arrays: slot n of the names pairs with slot n of the values, with n taken from
    ''' CONTRACT_MARGIN; names are set once in Load for slots 0 to 14, and values are rebuilt on
    ''' every search.
    ''' </summary>
    Private mstrListContractMarginParameters(17) As String
    Private mstrListContractMarginValues(17) As String
    Private mblnProfileVisible As Boolean
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
    Private mblShowDockableSearchPnl As Boolean = True
    ''' <summary>
    ''' Set at the end of Load; RefreshForm drops any reply that arrives while this is still False.
    ''' </summary>
    Private mblnLoadCompleted As Boolean
    ''' <summary>
    ''' Once True, a close of the called form is let through instead of being turned into a hide.
    ''' </summary>
    Private mblnMainFormIsActuallyClosed As Boolean

    ''' <summary>
    ''' Signature shared by ClearList and the list's SetMessage, so RefreshForm can bind either one
    ''' by name.
    ''' </summary>
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

    Public ReadOnly Property GetAcceptButton() As Button
        Get
            ' The editor's accept button is returned only when the editor control has a docking
            ' style; with DockStyle.None the result is Nothing.
            If ctlContractMargin.Dock <> DockStyle.None Then
                Return ctlContractMargin.GetAcceptButton
            End If
            Return Nothing
        End Get
    End Property

    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal value As Form)
            mobjGetControlParent = value
            ctlContractMargin.GetParentForm = mobjGetControlParent
        End Set
    End Property

    Public Property ContractMargin() As ContractMargin
        Get
            Return mobjContractMargin
        End Get
        Set(ByVal Value As ContractMargin)
            mobjContractMargin = Value
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
            ctlContractMargin.IsMdiChild = mblnMDIChild
        End Set
    End Property

    Public Property CalledForm() As Form
        Get
            Return mobjCalledForm
        End Get
        Set(ByVal Value As Form)
            mobjCalledForm = Value
            If mobjCalledForm IsNot Nothing Then
                AddHandler mobjCalledForm.Closing, AddressOf CalledForm_Closing
            End If
        End Set
    End Property

    Public WriteOnly Property DoRefresh() As Boolean
        Set(ByVal Value As Boolean)
            mblnDoRefresh = Value
            ' Setting True reruns the search immediately; setting False only stores the value.
            If mblnDoRefresh Then
                btnFind_Click(Me, New System.EventArgs)
            End If
        End Set
    End Property

    Public Property BackofficeId() As String
        Get
            Return mstrUSBackofficeId
        End Get
        Set(ByVal Value As String)
            ' The account is pushed to the search control only when it is not Nothing, but GetData
            ' runs either way; assigning Nothing with no profile set clears the account and the
            ' list.
            mstrUSBackofficeId = Value
            If mstrUSBackofficeId IsNot Nothing Then
                ctlSearchControl.SelectedAccount = mstrUSBackofficeId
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

    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)
            ' Unlike BackofficeId, assigning Nothing here only stores it, without reloading or
            ' updating the editor.
            mstrProfileId = Value
            If mstrProfileId IsNot Nothing Then
                ctlContractMargin.ProfileId = mstrProfileId
                GetData()
            End If
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
            If mstrProfileName IsNot Nothing Then
                ctlContractMargin.ProfileName = mstrProfileName
            End If
        End Set
    End Property

    Public Property ShowContractMargin() As Boolean
        Get
            Return mblnShowContractMargin
        End Get
        Set(ByVal Value As Boolean)
            mblnShowContractMargin = Value
            ' False hides the editor by undocking it. The search fields return only if Find is
            ' enabled, because GetData disables Find when the list is bound.
            If mblnShowContractMargin = False Then
                pnlSearch.Enabled = True
                ' The fields stay disabled while the list is bound to an account or profile.
                If btnFind.Enabled Then
                    ctlSearchControl.EnableControls(True)
                End If
                pnlContractMargin.BorderStyle = BorderStyle.None
                pnlContractMargin.Dock = DockStyle.None
            Else
                ' True locks the search fields and docks the editor panel along the bottom with a
                ' sunken border.
                ctlSearchControl.EnableControls(False)
                pnlContractMargin.BorderStyle = BorderStyle.Fixed3D
                pnlContractMargin.Dock = DockStyle.Bottom
            End If
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            Return mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            mblnProfileVisible = Value
            ctlContractMargin.ProfileVisible = Value
        End Set
	End Property

    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            ' Read by OnParentChanged, so a change made after the control is parented takes effect
            ' only on the next parent change.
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

    Public Property MakeSearchPnlDockable() As Boolean
        Get
            Return mblShowDockableSearchPnl
        End Get
        Set(ByVal Value As Boolean)
            mblShowDockableSearchPnl = Value
        End Set
	End Property


	''' <summary>
	''' With neither an account nor a profile set, it resets the account selection and empties the
	''' list without a server call. Otherwise it locks the search fields, Find and Close so the
	''' bound list cannot be redirected or closed, runs the search and links the editor back to this
	''' list.
	''' </summary>
	Public Sub GetData()
        'If call comes from backoffice account selection get data
        If mstrUSBackofficeId Is Nothing And mstrProfileId Is Nothing Then
            ctlSearchControl.SelectedAccount = ""
            ctlInheritedList.Items.Clear()
        Else
            pnlSearch.Enabled = True
            ctlSearchControl.EnableControls(False)
            ctlInheritedList.Enabled = True
            btnFind.Enabled = False
            btnClose.Enabled = False
            btnFind_Click(Me, New System.EventArgs)
            Me.Enabled = True 'When ccoming from backoffice controls on the form are disabled, to enable again
            ctlContractMargin.ListContractMargin = Me
        End If
    End Sub

    ''' <summary>
    ''' Slot numbers into the parallel parameter arrays; each member must match the name written at
    ''' the same index in Load. SIZE counts the slots used, not the array length of 18.
    ''' </summary>
    Public Enum CONTRACT_MARGIN
        Exchange = 0
        Segment = 1
        Market = 2
        Symbol = 3
        Series = 4
        BuySell = 5
        InstrumentName = 6
        OptionType = 7
        UserId = 8
        BackOfficeId = 9
        ProfileName = 10
        ProfileId = 11
        ContractMarginId = 12
        ExpiryDate = 13
        StrikePrice = 14
        SIZE = 15
    End Enum

	Private Sub InitializeListContractMargin()
		' Skipped in designer mode, where the login singleton and screen id are not assigned.
		If modGeneralUtility.IsInDesignerMode = False Then
			ctlSearchControl.LoginDetails = UtilitiesHelper.UtilityLoginDetails.GETInstance
			ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_CONTRACTMARGIN
		End If
	End Sub


    ''' <summary>
    ''' Rebuilds the values array from the current search selections and sends the request; the list
    ''' itself is filled later, by RefreshForm.
    ''' </summary>
    Private Sub FillListView()

        EmptyValuesArray()
        'Fill up the search parameter values from the search control
        If ctlSearchControl.SelectedExchangeId <> "0" Then
            mstrListContractMarginValues(CInt(CONTRACT_MARGIN.Exchange)) = ctlSearchControl.SelectedExchangeId
        End If

        If ctlSearchControl.SelectedSegmentId <> "0" Then
            mstrListContractMarginValues(CInt(CONTRACT_MARGIN.Segment)) = ctlSearchControl.SelectedSegmentId
        End If

        If ctlSearchControl.SelectedMarketId <> "0" Then
            mstrListContractMarginValues(CInt(CONTRACT_MARGIN.Market)) = ctlSearchControl.SelectedMarketId
        End If

        mstrListContractMarginValues(CInt(CONTRACT_MARGIN.Symbol)) = ctlSearchControl.SelectedSymbol

        mstrListContractMarginValues(CInt(CONTRACT_MARGIN.Series)) = ctlSearchControl.SelectedSeries

        mstrListContractMarginValues(CInt(CONTRACT_MARGIN.BuySell)) = ctlSearchControl.SelectedBuySell

        mstrListContractMarginValues(CInt(CONTRACT_MARGIN.InstrumentName)) = ctlSearchControl.SelectedInstrumentName

        mstrListContractMarginValues(CInt(CONTRACT_MARGIN.OptionType)) = ctlSearchControl.SelectedOptionType

        ' The account comes from the search control, while the profile name and id come from the
        ' fields set through ProfileName and ProfileId.
        mstrListContractMarginValues(CInt(CONTRACT_MARGIN.BackOfficeId)) = ctlSearchControl.SelectedAccount
        mstrListContractMarginValues(CInt(CONTRACT_MARGIN.ProfileName)) = mstrProfileName
        mstrListContractMarginValues(CInt(CONTRACT_MARGIN.ProfileId)) = mstrProfileId
        mstrListContractMarginValues(CInt(CONTRACT_MARGIN.ContractMarginId)) = ctlSearchControl.SelectedId


        ' The long expiry date is sent in its string form; the UserId slot is never filled here
        ' and keeps the empty value from EmptyValuesArray.
        mstrListContractMarginValues(CInt(CONTRACT_MARGIN.ExpiryDate)) = CStr(ctlSearchControl.SelectedLongExpiryDate)
        mstrListContractMarginValues(CInt(CONTRACT_MARGIN.StrikePrice)) = ctlSearchControl.SelectedDisplayStrikePrice

        GetDataByCallingServlet()

    End Sub

    ''' <summary>
    ''' Returns True as soon as the request is handed off, not when data arrives. The wait cursor
    ''' set here is reset in RefreshForm's Finally block, or here if the call throws.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean
        Dim objResponseReturned As ResponseReturned
        Try
            objResponseReturned = AddressOf RefreshForm
            Me.Cursor = Cursors.WaitCursor
            mobjGetDataFromServer.GetDataFromServer(ContractMarginBean.SERVLET_NAME_LIST_CONTRACT_MARGIN, mstrListContractMarginParameters, mstrListContractMarginValues, False, objResponseReturned)
            Return True
        Catch ex As Exception
            WriteLog("frmListActivityLog GetDataByCallingServlet Exception " & ex.Message)
            Me.Cursor = Cursors.Default
            Return False
        End Try
    End Function


	''' <summary>
	''' Runs as the server callback. SyncLock serializes overlapping replies so that two searches
	''' cannot update the list at once. A first field greater than 0 marks an error: the message in
	''' field 1 is shown and the list is cleared. Otherwise the whole record set goes to the list's
	''' SetMessage. For example, a reply whose first field is 1 clears the list, and one whose first
	''' field is 0 fills it.
	''' </summary>
	Private Sub RefreshForm(ByVal pstrResult As String)

		If mblnLoadCompleted = True Then
			SyncLock Me
				Try
					Dim objRecordSet As New RecordHelper(pstrResult)
					If CInt(objRecordSet.getField(0, 0)) > 0 Then
						Me.Cursor = Cursors.Default
                        MyMessage.Show(objRecordSet.getField(0, 1), "", MY_TITLE, CustomDialogIcons.Error)
						' Methods are bound by their name string, so renaming ClearList or
						' SetMessage fails only at run time, where the Catch below logs the
						' exception.
						Dim del As [Delegate] = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
						If (del IsNot Nothing) Then
							Dim MyDelegate As SetDelegatedMessage = CType(del, SetDelegatedMessage)

							' Do your common Needs
							Dim ar As IAsyncResult = MyBase.BeginInvoke(MyDelegate, New Object() {objRecordSet})
							' BeginInvoke runs the delegate on the control's UI thread. The Sleep
							' loop holds this thread until that finishes, so EndInvoke returns at
							' once and the lock covers the whole update.
							While (ar.IsCompleted = False)
								System.Threading.Thread.Sleep(5)
							End While
							Me.EndInvoke(ar)
						End If
					Else
						Dim del As [Delegate] = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), ctlInheritedList, "SetMessage")
						If (del IsNot Nothing) Then
							Dim MyDelegate As SetDelegatedMessage = CType(del, SetDelegatedMessage)

							' Do your common Needs
							Dim ar As IAsyncResult = ctlInheritedList.BeginInvoke(MyDelegate, New Object() {objRecordSet})
							While (ar.IsCompleted = False)
								System.Threading.Thread.Sleep(5)
							End While
							ctlInheritedList.EndInvoke(ar)
						End If
					End If
				Catch ex As Exception
					WriteLog("Error in ListContractMargin RefreshForm. Exception" & ex.Message)
				Finally
					Me.Cursor = Cursors.Default
				End Try
			End SyncLock
		End If

    End Sub

    ''' <summary>
    ''' The record set argument is ignored; it exists only to match SetDelegatedMessage.
    ''' </summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)

        ctlInheritedList.Items.Clear()


    End Sub

    Public Sub RefreshMe()

        ' Reruns the search with whatever selections the search control currently holds.
        FillListView()

    End Sub

    ''' <summary>
    ''' Order matters here: the server helper and the parameter names must exist before any search,
    ''' and mblnLoadCompleted is set last so replies are accepted only once setup is done.
    ''' </summary>
    Private Sub ListContractMargin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mobjGetDataFromServer = GetInstance

        ctlSearchControl.ShowDeliverySegments = True
        ctlSearchControl.ShowProfile = mblnProfileVisible

        ctlSearchControl.DisableBuyIntra = False
        ctlSearchControl.ShowIntraDay = False
        ctlSearchControl.ShowBuySell = False
        ctlContractMargin.ListContractMargin = Me

        ' Indices 0 to 14 line up with CONTRACT_MARGIN; slots 15 to 17 stay Nothing.
        mstrListContractMarginParameters(0) = SearchConstants.PARAMEXCHANGE
        mstrListContractMarginParameters(1) = SearchConstants.PARAMSEGMENT
        mstrListContractMarginParameters(2) = SearchConstants.PARAMMARKET
        mstrListContractMarginParameters(3) = SearchConstants.PARAMSYMBOL
        mstrListContractMarginParameters(4) = SearchConstants.PARAMSERIES
        mstrListContractMarginParameters(5) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrListContractMarginParameters(6) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrListContractMarginParameters(7) = SearchConstants.PARAMOPTIONTYPE
        mstrListContractMarginParameters(8) = SearchConstants.PARAMUSER
        mstrListContractMarginParameters(9) = SearchConstants.PARAMACCOUNT
        mstrListContractMarginParameters(10) = SearchConstants.PARAMPROFILENAME
        mstrListContractMarginParameters(11) = ContractMarginBean.f_PfId
        mstrListContractMarginParameters(12) = ContractMarginBean.f_Id
        mstrListContractMarginParameters(13) = ContractMarginBean.f_ExpiryDate
        mstrListContractMarginParameters(14) = ContractMarginBean.f_StrikePrice

        InitializeListContractMargin()

        mblnLoadCompleted = True

    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
		FillListView()	'Fill up the listview based on the search control selections
    End Sub

    ''' <summary>
    ''' Handles both the Edit button and a double-click on the list. The record id is read from the
    ''' first column's text of the first selected item and converted to Integer, so that column must
    ''' hold the numeric id.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click, ctlInheritedList.DoubleClick
        If ctlInheritedList.Items.Count > 0 Then
            If ctlInheritedList.SelectedItems.Count > 0 Then
                ' With a called form, that form is shown (inside the host's MDI parent when
                ' IsMdiChild is set) and its ContractMargin is loaded; without one, the embedded
                ' editor is docked and loaded instead.
                If (mobjCalledForm IsNot Nothing) Then

                    If (mblnMDIChild = True) Then
                        mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
                    End If

                    mobjCalledForm.Show()
                    mobjCalledForm.Activate()
                    'To bypass the bug of first chance exception 
                    If mobjContractMargin IsNot Nothing Then
                        mobjContractMargin.CallingForm = mobjGetControlParent
                        mobjContractMargin.Id = CType(ctlInheritedList.SelectedItems.Item(0).Text, Integer)
                        mobjContractMargin.CheckMode()
                    End If
                Else
                    ShowContractMargin = True
                    ctlContractMargin.ListContractMargin = Me
                    ctlContractMargin.Id = CType(ctlInheritedList.SelectedItems.Item(0).Text, Integer)
                    ctlContractMargin.CheckMode()
                End If
            Else
                MyMessage.Show("There is no Contract Selected", "", GUI.Constants.MY_TITLE, CustomDialogIcons.Error)
            End If
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The account and login selected in the search control overwrite the fields directly,
        ' without the GetData reload that the BackofficeId setter would trigger.
        mstrUSBackofficeId = ctlSearchControl.SelectedAccount
        mstrUSLoginId = ctlSearchControl.SelectedLoginId

        If (mobjCalledForm IsNot Nothing) Then

            If (mblnMDIChild = True) Then
                mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
            End If

            mobjCalledForm.Show()
            mobjCalledForm.Activate()
            'To bypass the bug of first chance exception 
            If mobjContractMargin IsNot Nothing Then
                mobjContractMargin.CallingForm = mobjGetControlParent
                mobjContractMargin.Id = General.ADD_MODE
                mobjContractMargin.CheckMode()
            End If
        Else
            ShowContractMargin = True
            ctlContractMargin.ListContractMargin = Me
            ctlContractMargin.ProfileVisible = ProfileVisible
            ctlContractMargin.Id = General.ADD_MODE
            ctlContractMargin.CheckMode()
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes the host form only if one was given; with none set, the button does nothing.
        If mobjGetControlParent IsNot Nothing Then
            mobjGetControlParent.Close()
        End If
    End Sub

    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        'Refreshes the ListView when there is a change in the position of a column
        btnFind_Click(Me, New System.EventArgs)
    End Sub

    Private Sub EmptyValuesArray()
        Dim intPos As Integer

        ' Resets all 18 values to empty so that selections from a previous search do not carry
        ' into the next request.
        For intPos = 0 To mstrListContractMarginValues.Length - 1
            mstrListContractMarginValues(intPos) = ""
        Next
    End Sub


    Public Sub MainFormIsActuallyClosed()
        ' Until this is called, CalledForm_Closing keeps the called form alive by hiding it
        ' instead.
        mblnMainFormIsActuallyClosed = True
    End Sub

    Private Sub CalledForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Turns a close of the called form into a hide and shows the host again, so Edit and Add
        ' reuse the same form instance.
        If mblnMainFormIsActuallyClosed = False Then
            sender.Hide()
            e.Cancel = True
            If Not IsNothing(mobjGetControlParent) Then
                mobjGetControlParent.Show()
            End If
        Else
            e.Cancel = False
        End If
    End Sub
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        'Set this control's form's AcceptButton and CancelButton
        If Me.ParentForm IsNot Nothing Then
            'If parentform has no AcceptButton defined, set this control's AcceptButton to it.
            'Otherwise don't do it.
            If ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton = True Then
                    ParentForm.AcceptButton = btnFind
                End If
            Else
                ' Buttons are compared by window handle to tell whether the form's default button
                ' is this control's own. Only then is it cleared when its use is turned off, so
                ' another control's button is left in place.
                If CType(ParentForm.AcceptButton, Button).Handle.ToInt32 = btnFind.Handle.ToInt32 Then
                    If mblnUseAcceptButton = False Then
                        ParentForm.AcceptButton = Nothing
                    End If
                End If
            End If

            If ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton = True Then
                    ParentForm.CancelButton = btnClose
                End If
            Else
                If CType(ParentForm.CancelButton, Button).Handle.ToInt32 = btnClose.Handle.ToInt32 Then
                    If mblnUseCancelButton = False Then
                        ParentForm.CancelButton = Nothing
                    End If
                End If
            End If
        Else
            ' With no parent form there is nothing for Find and Close to act as default or cancel
            ' for, so both are hidden.
            btnFind.Visible = False
            btnClose.Visible = False
        End If
        MyBase.OnParentChanged(e)
    End Sub

    ''' <summary>
    ''' Deletes the first selected record by id through a synchronous call with no callback. It
    ''' reruns the search when the first reply field equals SUCCESS_FLAG; any other value shows the
    ''' server's message from field 1.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim objRecordSet As RecordHelper = Nothing
        Dim mstrListMarginFields(3) As String
        Dim mstrListMarginValues(3) As String

        Dim mstrResult As String
        If ctlInheritedList.Items.Count > 0 Then
            If (ctlInheritedList.SelectedItems.Count = 0) Then
                MyMessage.Show("Please Select a Margin to be deleted", "", GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
            Else
                Try
                    If (MyMessage.Show("Are you sure you want to Delete the selected Contract Margin Record ?", "", GUI.Constants.MY_TITLE, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes) Then
                        mstrListMarginFields(0) = ContractMarginBean.f_Id
                        mstrListMarginValues(0) = ctlInheritedList.SelectedItems.Item(0).Text
                        mstrResult = mobjGetDataFromServer.GetDataFromServer(ContractMarginBean.SERVLET_NAME_DELETE_CONTRACT_MARGIN, mstrListMarginFields, mstrListMarginValues, False, Nothing)

                        objRecordSet = New RecordHelper(mstrResult)
                        If (CInt(objRecordSet.getField(0, 0)) = General.SUCCESS_FLAG) Then
                            FillListView()
                        Else
                            MyMessage.Show(objRecordSet.getField(0, 1), "", GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
                        End If
                    End If
                Catch ex As Exception
                    ' If the reply was parsed before the failure, the server's message is shown in
                    ' preference to the exception text.
                    If objRecordSet IsNot Nothing Then
                        MyMessage.Show(objRecordSet.getField(0, 1), "", GUI.Constants.MY_TITLE, CustomDialogIcons.Error)
                    Else
                        MyMessage.Show(ex.Message, "", GUI.Constants.MY_TITLE, CustomDialogIcons.Error)
                    End If
                End Try
            End If
        End If

    End Sub

End Class
