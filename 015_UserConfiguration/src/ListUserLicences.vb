' Lists user licences either for one user, found by back-office id, or for the licence statuses
' picked in a search control. It sends one server request and shows the result either in a list
' view or in an embedded read-only licence editor. Initialize must run before any button is used,
' because it fetches the server object and wires the editor's HideControl event. Setting
' BackOfficeId locks the control to one user and refreshes at once. From then on
' mblnOpenedInUserTab keeps Add, Close and the login box disabled after cancel or hide.
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports Constants.General

Public Class ListUserLicences

#Region " Class Level Declaration "
    Private mobjutilityEMS As UtilityEMS
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Request parameter arrays with six slots each; only index 0 is written before each request.
    ''' </summary>
    Dim mstrParameterNames(5) As String
    Dim mstrParameterValues(5) As String
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
    ''' <summary>
    ''' Set only by the BackOfficeId setter and never cleared, so the single-user lock lasts for the
    ''' control's lifetime.
    ''' </summary>
    Private mblnOpenedInUserTab As Boolean
#End Region

#Region " Constructor "
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

    ''' <summary>
    ''' Setting radSearchByUser.Checked here raises its CheckedChanged handler when the value
    ''' changes, which disables the search control so the form starts in by-user mode.
    ''' </summary>
    Public Sub Initialize()
        ctlLoginControl.LoginDetails = UtilityLoginDetails.GETInstance
        ''Code to get ems object
        mobjutilityEMS = UtilityEMS.GetInstance
        mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance
        ' Initially keeping the control panel hidden 
        pnlUserControl.Visible = False
        radSearchByUser.Checked = True
        ctlUserLicence.InitializeControl()
        AddHandler ctlUserLicence.HideControl, AddressOf HideUserLicenceControl
        ctlUserLicenceSearchControl.InitializeControl()
        ctlUserLicenceSearchControl.ControlForSearch()
    End Sub

    ''' <summary>
    ''' Acts only when the login control exists. The refresh runs in whatever search mode is
    ''' selected, which is by user after Initialize.
    ''' </summary>
    Public WriteOnly Property BackOfficeId() As String
        Set(ByVal value As String)
            If ctlLoginControl IsNot Nothing Then
                ctlLoginControl.SetTxtBackOfficeId = value
                ctlLoginControl.Enabled = False
                btnClose.Enabled = False
                btnRefresh_Click(Nothing, Nothing)
                btnAdd.Enabled = False
                mblnOpenedInUserTab = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Builds the single request parameter from the selected mode, calls the server, and routes a
    ''' successful reply to the list view (status search) or the editor panel (user search). A
    ''' failed reply shows field (0,1) as the error.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim strLstUsrLicence As String
        If radSearchByExMkt.Checked Then
            mstrParameterNames(0) = "UlLicensestatus"
            mstrParameterValues(0) = ctlUserLicenceSearchControl.FetchLicenceValue
        Else
            mstrParameterNames(0) = "userbackofficeId"
            mstrParameterValues(0) = ctlLoginControl.SubUserLoginId()
        End If
        strLstUsrLicence = mobjGetDataFromServer.GetDataFromServer("ListUserLicences", mstrParameterNames, mstrParameterValues, False, Nothing)
        mobjRecordHelper = New RecordHelper(strLstUsrLicence)
        If mobjRecordHelper.getField(0, 0) <> SUCCESS_FLAG Then
            ''Show Error 
            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1), "", Me.Text, CommonDialog.CustomDialogIcons.Error)
        Else
            If radSearchByExMkt.Checked Then
                pnlUserControl.Visible = False
                lstListView.Visible = True
                ' Drops the first six characters of the raw reply, then prepends a list header of
                ' three columns with widths 50, 180 and 0. The zero width hides the status column,
                ' which btnEdit still reads as SubItems(2).
                strLstUsrLicence = strLstUsrLicence.Remove(0, 6)
                strLstUsrLicence = "0||" + mobjRecordHelper.getField(0, 2) + "|3~Id|Backoffice Id|UserLicenceStatus~SLNO|SLAO|SLAO~50|180|0~-1|-1|-1" + strLstUsrLicence
                lstListView.SetMessage(strLstUsrLicence)
            Else
                pnlUserControl.Visible = True
                lstListView.Visible = False
                ' Record 1, field 2 carries the user's licence data. The panel is disabled and its
                ' save button hidden, so it stays read-only until Edit is pressed.
                ctlUserLicence.PopulatedExMktFromUserLicence(mobjRecordHelper.getField(1, 2))
                ctlUserLicence.SetBackOfficeId(ctlLoginControl.SubUserLoginId)
                ctlUserLicence.HideSaveButton(True)
                pnlUserControl.Enabled = False
            End If
        End If
        ' The helper is rebuilt on every refresh, so nothing from a previous reply is kept.
        mobjRecordHelper = Nothing
    End Sub

    ''' <summary>
    ''' Opens an empty, editable editor and hides the list. btnEdit reuses this to reset the panel.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        pnlUserControl.Enabled = True
        pnlUserControl.Visible = True
        lstListView.Visible = False
        ctlUserLicence.RefreshControl()
        ctlUserLicence.HideSaveButton(False)
    End Sub

    ''' <summary>
    ''' In user mode, Edit only unlocks a panel that a refresh has already shown. In status mode it
    ''' needs a selected row, opens the editor through btnAdd_Click, and shows the list again
    ''' because Add hid it.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If radSearchByUser.Checked = True Then
            If pnlUserControl.Visible = True Then
                pnlUserControl.Enabled = True
                ctlUserLicence.HideSaveButton(False)
                btnAdd.Enabled = False
            End If
        Else
            If lstListView.Visible = True Then
                If lstListView.SelectedItems.Count = 0 Then
                    CommonDialog.MyMessage.Show("Please select a record for editing.", "", Me.Text, CommonDialog.CustomDialogIcons.Error)
                    Exit Sub
                End If
                btnAdd_Click(Nothing, Nothing)
                lstListView.Visible = True
                ' Column 1 is the back-office id and column 2 is the hidden status column from the
                ' header built in the refresh.
                ctlUserLicence.SetBackOfficeId(lstListView.SelectedItems(0).SubItems(1).Text)
                ctlUserLicence.PopulatedExMktFromUserLicence(lstListView.SelectedItems(0).SubItems(2).Text)
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        pnlUserControl.Visible = False
        lstListView.Visible = False
        ' Add stays disabled while the control is locked to one user.
        btnAdd.Enabled = Not mblnOpenedInUserTab
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If Me.ParentForm IsNot Nothing Then
            Me.ParentForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Status search ignores the login id, so the id is cleared and locked. Returning to user mode
    ''' clears any status selections.
    ''' </summary>
    Private Sub radSearchByExMkt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSearchByExMkt.CheckedChanged
        If radSearchByExMkt.Checked Then
            ctlLoginControl.SetTxtBackOfficeId = ""
            ctlLoginControl.Enabled = False
        Else
            ctlLoginControl.Enabled = True
            ctlUserLicenceSearchControl.DeSelectAll()
        End If
    End Sub

    Private Sub radSearchByUser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSearchByUser.CheckedChanged
        If radSearchByUser.Checked Then
            ctlUserLicenceSearchControl.Enabled = False
        Else
            ctlUserLicenceSearchControl.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Raised by the editor's HideControl event. When pblnRefresh is true the data is reloaded
    ''' first. The user-tab check afterwards overrides btnAdd.Enabled = True.
    ''' </summary>
    Private Sub HideUserLicenceControl(ByVal pblnRefresh As Boolean)
        If pblnRefresh Then btnRefresh_Click(Nothing, Nothing)
        pnlUserControl.Visible = False
        btnAdd.Enabled = True
        If mblnOpenedInUserTab = True Then
            ctlLoginControl.Enabled = False
            btnClose.Enabled = False
            btnAdd.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Gets and sets the parent's accept button. 
    ''' </summary>
    ''' <value></value>
    ''' <remarks>Setting this to True will use this button as the parent's 
    ''' accept button when it is shown</remarks>
    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            ' Read only in OnParentChanged, so a change takes effect the next time the parent
            ' changes.
            mblnUseAcceptButton = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets and sets the parent's cancel button. 
    ''' </summary>
    ''' <value></value>
    ''' <remarks>Setting this to True will use this button as the parent's 
    ''' cancel button when it is shown</remarks>
    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseCancelButton = Value
        End Set
    End Property

    ''' <summary>
    ''' Claims the parent's accept or cancel button only when the parent has none. It gives it up
    ''' only when the parent's button is this control's own button (compared by window handle) and
    ''' the flag is False. The base call comes last, so the base ParentChanged behaviour follows
    ''' these assignments.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Me.ParentForm IsNot Nothing Then
            ' We have a parent form now, so set the
            ' accept/cancel buttons now
            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then
                    Me.ParentForm.AcceptButton = btnRefresh
                End If
            Else
                If CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = btnRefresh.Handle.ToInt32 Then
                    If Not mblnUseAcceptButton Then
                        Me.ParentForm.AcceptButton = Nothing
                    End If
                End If
            End If
            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then
                    Me.ParentForm.CancelButton = btnClose
                End If
            Else
                If CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = btnClose.Handle.ToInt32 Then
                    If Not mblnUseCancelButton Then
                        Me.ParentForm.CancelButton = Nothing
                    End If
                End If
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub

End Class
