' Shows a user's margin position in two linked list views, a deposit list and a margin details
' list, both filled from one asynchronous server request. The back-office and login ids come
' either from the ctlBackOffice control (Refresh, ListMargin, column resize) or from OpenMargin's
' arguments. They are stored in the name/value parameter arrays, and GetDataByCallingServlet sends
' them with RefreshForm as the response callback. RefreshForm splits the '~'-separated reply into
' the deposit block, the margin list block and the raw margin rows kept in mstrMarginDetailsData.
' Selecting a deposit filters those rows through FetchMarginDetails and IsKeyProper, and the
' deposit button opens a details form whose successful transfer triggers a fresh request.
Imports System.IO 'for application path
Imports System.Text 'for string builder
Imports System.ComponentModel 'for Cancel Event Args
Imports System.Configuration
Imports Utilities.UtilitiesHelper
Imports CommonDialog
Imports Constants
Imports HTTPRequestHelper
Imports Infrastructure
Imports LoginBackOfficeIdControl

Public Class frmUserMarginDetail
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Class Variables"
    ''' <summary>
    ''' Rebuilt from each reply in RefreshForm. Field (0,0) is read as a status number, and (0,1) is
    ''' the message shown when that number is above zero.
    ''' </summary>
    Private mobjDetails As RecordSplitter.RecordHelper 'Stores the Account Details result got from Servlet
    ''' <summary>
    ''' Holds the raw margin rows cut from the reply, one '|'-separated row per element, whose first
    ''' field is the '^'-joined key matched by IsKeyProper. It is set to Nothing at the start of
    ''' every RefreshForm pass, so a failed or short reply leaves no old rows to filter.
    ''' </summary>
    Private mstrMarginDetailsData() As String 'Stores data of all users
    Private Const HEADER_LENGTH As Integer = 4 'Number of values before values of the Deposit Information in Margin Details are starting
    ''' <summary>
    ''' Five slots, but SetNameParameters fills only indexes 0 and 1 (the back-office id and login
    ''' id field names). The names are set once at load, while the values change per request.
    ''' </summary>
    Private mstrNameParameters(4) As String 'Stores name array paramters for the request 
    ''' <summary>
    ''' Parallel to the name array. SetMarginValues blanks every slot, then puts the back-office id
    ''' at 0 and the login id at 1, so the pair at each index forms one request parameter.
    ''' </summary>
    Private mstrValueParameters(4) As String 'Stores value array paramters for the request 
    ''' <summary>
    ''' Passed to ShowHideSearchPnl at load and on F5, and read after the F5 toggle to choose
    ''' whether focus goes to the id control or the form. It is reset to False when the form closes.
    ''' </summary>
    Private mblnDockpnlstate As Boolean 'Flag to set dockpanel state
    Private mobjUtilityEMS As UtilityEMS = UtilityEMS.GetInstance
    ''' <summary>
    ''' Used by RefreshForm to re-enter itself on the UI thread when the response callback arrives
    ''' on another thread.
    ''' </summary>
    Private Delegate Sub del_RefreshForm(ByVal pstrResult As String) 'Member variable for delegate 
#End Region

#Region "Enum"
    ''' <summary>
    ''' Values 0, 1 and 2 line up with the slots that SetNameParameters and SetMarginValues fill,
    ''' with SIZE equal to the count of those slots.
    ''' </summary>
    Enum MarginDetail
        BackOfficeId
        LoginId
        SIZE
    End Enum
#End Region

    Private Sub frmUserMarginDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objSettingsReader As New System.Configuration.AppSettingsReader
        'setting image to this particular form 
        If IO.File.Exists(Application.StartupPath & "\ColumnHeader.gif") Then
            pnlHeader.BackgroundImage = New Bitmap(Application.StartupPath & "\ColumnHeader.gif")
            pnlMarginHeader.BackgroundImage = New Bitmap(Application.StartupPath & "\ColumnHeader.gif")
        End If
        'Setting respective parameters
        SetNameParameters()
        lvwMarginDetails.ScreenId = ScreenConstants.SCREEN_LIST_USERMARGINDETAILS

        'Visibile property true means button is visible but config value it true means it is not using MWW
        Try
            ' When the IS_USE setting is True the deposit details button is hidden. A missing or
            ' unreadable setting is only logged, so the button stays visible.
            If CBool(objSettingsReader.GetValue("IS_USE", GetType(Boolean))) Then
                btnDepositDetails.Visible = False
            End If
        Catch objException As Exception
            Logger.WriteLog("Error while reading IS_USE from MarginDetails" & objException.Message)

        End Try
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        ' The configured account prefix is written first. A previously listed back-office id,
        ' saved by SetValueParametersFromControl, then overwrites it, so the last user wins over
        ' the prefix.
        If BackOffice.AccountPrefix.Trim.Length > 0 Then
            ctlBackOffice.SetTxtBackOfficeId = BackOffice.AccountPrefix
        End If
        'Setting last used saved backOffice
        If gstrLastSavedUserMarginUser.Length > 0 Then
            ctlBackOffice.SetTxtBackOfficeId = gstrLastSavedUserMarginUser
        End If
        ctlBackOffice.Focus()

        ' The search panel is docked on the form, and its visibility is then set from
        ' mblnDockpnlstate, which starts False.
        ShowDockableMsgPnl(Me, pnlSearch, "My Margins", 3, pnldetails, dockmanger)
        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ListMargin()
    End Sub

    ''' <summary>
    ''' Starts the request and returns at once. True only means the request was handed off, not that
    ''' data arrived; the reply reaches RefreshForm through the ResponseReturned delegate.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean
        Try
            'getting data from HTTPhelper page
            Dim dlgRespReceived_SearchListMangerMargin As New HTTPHelper.ResponseReturned(AddressOf RefreshForm)
            GetDataFromServer("ListMarginPositionNew", mstrNameParameters, mstrValueParameters, False, dlgRespReceived_SearchListMangerMargin, False, "")
            ' Refresh stays disabled and the wait cursor stays on until RefreshForm's Finally
            ' block and closing lines undo them, which stops overlapping requests from the button.
            btnRefresh.Enabled = False

            Me.Cursor = Cursors.WaitCursor
            Return True
        Catch ex As Exception
            ' If the request cannot even be started, the busy state is undone here, because
            ' RefreshForm will not run.
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            btnRefresh.Enabled = True
            Return False
        End Try

    End Function

    Private Sub RefreshForm(ByVal pstrResult As String)
        ' The response can arrive off the UI thread. The call is marshalled with BeginInvoke, and
        ' this thread polls every 5 ms until the UI thread has run it, so the caller is held until
        ' the lists are filled.
        If Me.InvokeRequired Then
            Dim objResults(0) As Object
            objResults(0) = pstrResult
            Dim MethodInvoker As New del_RefreshForm(AddressOf RefreshForm)
            Dim objIAsyncResult As IAsyncResult = Me.BeginInvoke(MethodInvoker, objResults)
            While Not objIAsyncResult.IsCompleted
                Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(objIAsyncResult)
        Else
            ' Locking on the form serializes overlapping callbacks, so the shared fields and lists
            ' are rebuilt by one reply at a time.
            SyncLock Me
                Try
                    Dim pstrDepositInformation As String
                    Dim arrResult() As String
                    Dim arrHeader() As String
                    Dim pintNoOfDeposits As Integer

                    'Initialising the grid as null
                    mstrMarginDetailsData = Nothing

                    'The following retrived data will be of the following format:
                    ' Example
                    'arrResult(0) account/column info
                    'arrResult(1) Data1~Data2~Data3~...~DatanColumnInfo1~ColumnInfo2~ColumnInfo3~...~ColumnInfon
                    mobjDetails = New RecordSplitter.RecordHelper(pstrResult)
                    ' A positive status in the first field means the server returned an error: its
                    ' text is shown, both lists are cleared and parsing stops. The Finally block
                    ' still re-enables Refresh, but Exit Sub skips the cursor line after the Try,
                    ' which is why the cursor is reset here first.
                    If CInt(mobjDetails.getField(0, 0)) > 0 Then
                        Me.Cursor = Cursors.Default
                        MyMessage.Show(mobjDetails.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                        lvwDepositDetails.Items.Clear()
                        lvwMarginDetails.Items.Clear()
                        Exit Sub
                    End If

                    'Deposit Information
                    arrResult = pstrResult.Split(CChar("~"))
                    'Seperating account information from deposit information
                    If arrResult.Length > 0 Then
                        arrHeader = arrResult(0).Split(CChar("|"))
                        'Getting the number of deposits
                        If arrHeader.Length >= 3 Then
                            ' The third '|' field of the first element is the number of deposit
                            ' rows. If the header has fewer than three fields the count stays 0.
                            pintNoOfDeposits = CInt(arrHeader(2))
                        End If
                        'if the result contains the deposit information
                        If arrResult.Length >= pintNoOfDeposits + 4 Then
                            pstrDepositInformation = Join(arrResult, _
                                                            CStr("~"), _
                                                            0, _
                                                            pintNoOfDeposits + 4)
                            Me.lvwDepositDetails.SetMessage(pstrDepositInformation)
                            'Forming the string containing the Margin Details grid data
                            'Deposit Inforamtion should always begins with the Account Information 
                            '(SIZE + 4)~Account Information~SIZE~colmunheader..
                            pstrDepositInformation = Join(arrResult, _
                                                            CStr("~"), _
                                                            pintNoOfDeposits + 4 + 1, _
                                                            arrResult.Length - 1)
                            Me.lvwMarginDetails.SetMessage(pstrDepositInformation)

                            'setting the global array containing the Margin Details data
                            pstrDepositInformation = Join(arrResult, _
                                                            CStr("~"), _
                                                            pintNoOfDeposits + (4 * 2) + 2, _
                                                            arrResult.Length - 1)
                            ' Splitting the rejoined text on '~' gives back the elements from n+10
                            ' onward. This array is what FetchMarginDetails and
                            ' btnShowAllDetails_Click read.
                            mstrMarginDetailsData = pstrDepositInformation.Split(CChar("~"))
                        End If
                    End If

                    'FitToColumn , FitToHeader Must Be called before SaveMarginSize method 
                    If clkgblnSizeToFit = False Then
                        If gblnFitToColumn = True AndAlso gblnFitToHeaderData = True Then
                            gblnFitToColumn = mobjUtilityEMS.UtilityblnfitColumn
                            gblnFitToHeaderData = mobjUtilityEMS.UtilityblnfitHeader
                        End If

                        If gblnFitToColumn = True AndAlso mobjUtilityEMS.UtilityblnfitHeader = True Then
                            gblnFitToColumn = mobjUtilityEMS.UtilityblnfitColumn
                            gblnFitToHeaderData = mobjUtilityEMS.UtilityblnfitHeader
                        End If

                        If gblnFitToHeaderData = True AndAlso mobjUtilityEMS.UtilityblnfitColumn = True Then
                            gblnFitToColumn = mobjUtilityEMS.UtilityblnfitColumn
                            gblnFitToHeaderData = mobjUtilityEMS.UtilityblnfitHeader
                        End If


                        If gblnFitToColumn = False AndAlso gblnFitToHeaderData = False Then
                            gblnFitToColumn = mobjUtilityEMS.UtilityblnfitColumn
                            gblnFitToHeaderData = mobjUtilityEMS.UtilityblnfitHeader

                        End If
                    End If

                    clkgblnSizeToFit = False

                    ' Column fitting takes precedence when both flags are set. With neither set,
                    ' the lists keep their current widths.
                    If gblnFitToColumn = True Then
                        lvwDepositDetails.FitToColumn()
                        lvwMarginDetails.FitToColumn()
                    ElseIf gblnFitToHeaderData = True Then
                        lvwDepositDetails.FitToHeaderData()
                        lvwMarginDetails.FitToHeaderData()
                    End If

                    'Save Size To Fit
                    SaveMarginsSizeToFit()
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                Finally
                    ' Runs on success, on error and on the status-error Exit Sub, so Refresh is
                    ' usable again after every reply.
                    btnRefresh.Enabled = True
                End Try
                Me.Cursor = Cursors.Default
            End SyncLock
        End If
    End Sub
    'method used to concate
    Private Shared Function Join(ByRef pstrArray() As String, _
                        ByVal pstrJoinString As String, _
                        ByVal pintStartIndex As Integer, _
                        ByVal pintEndIndex As Integer) As String
        ' Joins the elements from pintStartIndex to pintEndIndex inclusive. The separator is added
        ' only once the builder holds text, so leading empty elements add nothing: joining "",
        ' "a", "b" gives "a~b". A start index past the end index also returns an empty string.
        Dim pstrSB As New StringBuilder
        ' When pintEndIndex is not a valid index of the array, an empty string is returned.
        If pstrArray.Length <= pintEndIndex Then
            Return pstrSB.ToString()
        End If
        For pintCounter As Integer = pintStartIndex To pintEndIndex Step 1
            If pstrSB.Length > 0 Then
                pstrSB.Append(pstrJoinString)
            End If
            pstrSB.Append(pstrArray(pintCounter))
        Next
        Return pstrSB.ToString()
    End Function

    'this function fecth data in margin details listview on the basics of deposit details
    Private Sub FetchMarginDetails(ByVal pstrKeyIdentifier As String, ByVal pstrKeyValue As String)
        ' Clears the margin list first, so a blank key or no loaded rows leaves it empty. Each
        ' non-blank raw row is tested on its first '|' field, the '^'-joined key, and is added
        ' unchanged when IsKeyProper accepts it.
        Dim pstrKeyToCheck As String
        lvwMarginDetails.Items.Clear()
        If pstrKeyIdentifier IsNot Nothing AndAlso _
        pstrKeyIdentifier.Trim.Length > 0 AndAlso _
        pstrKeyValue IsNot Nothing AndAlso _
        pstrKeyValue.Trim.Length > 0 Then
            If mstrMarginDetailsData IsNot Nothing Then
                For intCounter As Integer = 0 To mstrMarginDetailsData.Length - 1
                    pstrKeyToCheck = ""
                    'geting the margin details of all the users based upon bof and login id
                    If mstrMarginDetailsData(intCounter).Trim.Length > 0 Then
                        pstrKeyToCheck = mstrMarginDetailsData(intCounter).Split(CChar("|"))(0)
                        If IsKeyProper(pstrKeyIdentifier, pstrKeyValue, pstrKeyToCheck) Then
                            lvwMarginDetails.AddRow(mstrMarginDetailsData(intCounter))
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    'checks whether the passed key is proper or not
    Private Shared Function IsKeyProper(ByVal pstrKeyIdentifier As String, _
                                    ByVal pstrKey As String, _
                                    ByVal pstrKeyToCheck As String) As Boolean
        ' pstrKeyIdentifier is a flag string whose nth character says whether the nth '^' part
        ' must match; only characters equal to Constants.General.YESNO_Y after upper-casing are
        ' checked. With two such flags, key "10100^1001" and row key "10100^1003", the first part
        ' matches but the second does not, so the row is rejected. Every flagged position must
        ' exist in both split keys, and a flag string with no such flag returns False.
        Dim pblnKeyProper As Boolean = False
        Dim pstrKeyValues() As String
        Dim pstrKeyIdentifierValues() As String
        pstrKeyValues = pstrKey.Split(CType("^", Char))
        pstrKeyIdentifierValues = pstrKeyToCheck.Split(CType("^", Char))
        For pintCounter As Integer = 0 To pstrKeyIdentifier.ToCharArray.Length - 1
            If pstrKeyIdentifier.ToCharArray.GetValue(pintCounter).ToString.ToUpper = Constants.General.YESNO_Y Then
                'comparing values of ^ sep to check based upon identifer
                'here identifier are bof and login id 10100/1001^10100/1003 matches by their values
                If pstrKeyValues(pintCounter).Trim = pstrKeyIdentifierValues(pintCounter).Trim Then
                    pblnKeyProper = True
                Else
                    pblnKeyProper = False
                    Exit For
                End If
            End If
        Next
        Return pblnKeyProper
    End Function

    Private Sub frmUserMarginDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        'Move between popup windows
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Delete Then
            ' Escape closes the form only when it has no multi-form owner and the books are not
            ' frozen. When the books are frozen, it switches to another popup instead of closing.
            If e.KeyCode = Keys.Escape AndAlso Me.SetMultiFrmOnwer Is Nothing Then
                If Not gblnFreezeBooks Then
                    Me.Close()
                    ShiftBetweenPopupWindowsOnEscape(True)
                Else
                    ShiftBetweenPopupWindows(True)
                End If
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 toggles the search panel and moves focus to the id control when the panel is
            ' shown.
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate Then
                ctlBackOffice.Focus()
            Else
                Me.Activate()
            End If
        ElseIf Not (e.Alt AndAlso e.KeyCode = Keys.Menu) AndAlso Not e.Shift AndAlso Not e.Control Then
            gfrmMDIMain.CallKeyMappedFunction(e)
        End If
    End Sub
    'Raised when  any value in listview is selected 
    Private Sub lvwDepositDetails_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDepositDetails.SelectedIndexChanged
        ' SubItems 1 and 2 of the selected deposit row hold the flag string and the key value
        ' passed to FetchMarginDetails.
        If Not (lvwDepositDetails.SelectedItems Is Nothing OrElse lvwDepositDetails.SelectedItems.Count <= 0) Then
            FetchMarginDetails(Me.lvwDepositDetails.SelectedItems(0).SubItems(1).Text, Me.lvwDepositDetails.SelectedItems(0).SubItems(2).Text)
        End If
    End Sub

    Private Sub btnDepositDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDepositDetails.Click


        ' Without a selected row, the user is told whether the list is empty or simply has no
        ' selection.
        If lvwDepositDetails.Items.Count > 0 AndAlso Not (lvwDepositDetails.SelectedItems Is Nothing OrElse lvwDepositDetails.SelectedItems.Count <= 0) Then
            'To Get DepositId Columnnumber
            Dim pintIndex As Integer
            ' The deposit id is read from whichever column is headed "ID", so column order can
            ' change. With no such column, nothing happens.
            pintIndex = GetIndexOfIdCoumn()
            If pintIndex < 0 Then Exit Sub

            Dim plngDepositId As Long = CLng(Me.lvwDepositDetails.SelectedItems(0).SubItems(pintIndex).Text.Trim)
            Dim pfrmDeposit As frmDepositDetails
            Try
                pfrmDeposit = New frmDepositDetails
                pfrmDeposit.Owner = Me
                pfrmDeposit.UserDepositId = CStr(plngDepositId)
                pfrmDeposit.BackOfficeId = ctlBackOffice.SubUserBackOfficeId
                ' When a transfer in the child form completes successfully,
                ' RefreshAfterDepositTransfer re-requests this form's data.
                Dim dlgRespReceived_RefreshAfterDepositTransfer As New frmDepositDetails.OnTransferCompleteEventHandler(AddressOf RefreshAfterDepositTransfer)
                AddHandler pfrmDeposit.OnTransferComplete, dlgRespReceived_RefreshAfterDepositTransfer

                pfrmDeposit.Show()
            Catch ex As Exception
                MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            End Try
        Else
            Dim pstrMsg As String
            If lvwDepositDetails.Items.Count = 0 Then
                pstrMsg = "No Deposit Details to Select."
            Else
                pstrMsg = "Please Select a Deposit to view the details."
            End If

            MyMessage.Show(pstrMsg, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
    End Sub
    Private Function GetIndexOfIdCoumn() As Integer
        ' Returns the Index of the first column whose trimmed header text is "ID" in any letter
        ' case, or -1 when none matches.
        Dim pintIndex As Integer = -1
        If lvwDepositDetails IsNot Nothing Then
            For Each columnHead As ColumnHeader In lvwDepositDetails.Columns()
                If columnHead.Text IsNot Nothing AndAlso _
                   columnHead.Text.Trim.Length > 0 AndAlso _
                   columnHead.Text.Trim.ToUpper = "ID" Then
                    pintIndex = CInt(columnHead.Index)
                    Exit For
                End If
            Next
        End If
        Return pintIndex
    End Function
    Private Sub RefreshAfterDepositTransfer(ByVal pblnSuccess As Boolean)
        'To Refresh the UsermarginDetailForm Grid
        If pblnSuccess Then
            ' Reuses the parameter values of the last request rather than rereading ctlBackOffice,
            ' so the same user is listed again even if the control was edited.
            GetDataByCallingServlet()
        End If
    End Sub
    'shows the al details of selected user
    Private Sub btnShowAllDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Clears the margin list and adds every raw row from the last reply, with no key
        ' filtering.
        lvwMarginDetails.Items.Clear()
        If mstrMarginDetailsData IsNot Nothing AndAlso mstrMarginDetailsData.Length > 0 Then
            For intCounter As Integer = 0 To mstrMarginDetailsData.Length - 1
                lvwMarginDetails.AddRow(mstrMarginDetailsData(intCounter))
            Next
        End If
    End Sub

    Private Sub SetNameParameters()
        'setting name parameters for calling servlet data so that window can be opened 
        'through multiple windows 
        mstrNameParameters(0) = UserBean.f_BackOfficeId
        mstrNameParameters(1) = UserBean.f_LoginId
    End Sub

    Private Sub SetValueParametersFromControl()
        ' Saving the id lets the next load of this form start with the same back-office id.
        gstrLastSavedUserMarginUser = ctlBackOffice.SubUserBackOfficeId
        SetMarginValues(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
    End Sub

    Private Sub SetMarginValues(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)
        ' All five value slots are blanked first, so values from an earlier request never carry
        ' over into unused slots.
        For intIndex As Integer = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(intIndex) = ""
        Next
        mstrValueParameters(0) = pstrBackOfficeId
        mstrValueParameters(1) = pstrLoginId
    End Sub

    Public Sub SetPrefix(ByRef pstrBackOfficeId As String)
        'for custom prefix as mention in the config file 
        If BackOffice.AccountPrefix.Trim.Length > 0 Then
            ctlBackOffice.SetTxtBackOfficeId = BackOffice.AccountPrefix
            pstrBackOfficeId = ctlBackOffice.SubUserBackOfficeId
        End If
    End Sub
    'this function is getting call from MWWatchList 
    Public Sub OpenMargin(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)
        ' A null or blank id becomes an empty string so it can be written to the control.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If
        ctlBackOffice.SetTxtBackOfficeId = pstrBackOfficeId
        SetPrefix(pstrBackOfficeId)
        SetMarginValues(pstrBackOfficeId, pstrLoginId)
        ' False keeps the values just set from the arguments instead of rereading the control, so
        ' the caller's login id is what gets sent.
        ListMargin(False)
    End Sub
    'this gets the data from values in name parameters
    Public Sub ListMargin(Optional ByVal pblnGetValuesFromControl As Boolean = True)
        If pblnGetValuesFromControl = True Then
            SetValueParametersFromControl()
        End If

        GetDataByCallingServlet()
    End Sub

    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        ' Returns Nothing for every name.
        Return Nothing
    End Function

    Private Sub frmUserMarginDetail_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Hidden first, so the form disappears before the popup bookkeeping runs.
        Me.Visible = False
        ' During an MDI shutdown the popup collection is left alone. Otherwise this form's entry
        ' is removed, and the active popup tab index and name are stepped back.
        If Not gblnMDIClosing Then
            If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
                If gfrmPopupWinColl.ContainsKey("frmUserMarginDetail") = True Then
                    gfrmPopupWinColl.Remove("frmUserMarginDetail")
                    gintActivePopUpTabIndex -= 1
                    gstrActivePopupWin = ""
                End If
            End If
        End If
        mblnDockpnlstate = False
        e.Cancel = False
    End Sub

    Private Sub frmUserMarginDetail_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' The same key that Closing removes from the popup collection.
        gstrActivePopupWin = "frmUserMarginDetail"
    End Sub

    Private Sub lvwMarginDetails_ColumnResizePositionComplete() Handles lvwMarginDetails.ColumnResizePositionComplete
        ' Finishing a column resize or move triggers a full new request, with the ids reread from
        ' the control.
        ListMargin()
    End Sub

End Class
