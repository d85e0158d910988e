' A user control that lists risk preference records fetched from the server and lets the user add,
' edit or delete them. The search control's exchange, market and login, plus the product combo,
' filter each fetch. Add and edit go to the separate CalledForm through the RiskPreferences object
' when one is set, and otherwise to the embedded ctlRiskPreferences panel, which
' ShowRiskPreferences docks at the bottom while the search panel is disabled. Load must run before
' any fetch, because it obtains the server helper and fills the request parameter names. Setting
' BackofficeId, ProfileId, SetID or DoRefresh reloads the list. While MainFormIsActuallyClosed has
' not been called, closing the called form only hides it.
Option Explicit On
Imports GUI
Imports CommonDialog
Imports Utilities
Imports RecordSplitter
Imports InheritedList
Imports DataForStocks
Imports System.ComponentModel
Imports Infrastructure
Imports SearchControl
Imports Search
Imports Constants

Public Class ListRiskPreferences
    Inherits cmpUserControl

#Region "Member Variables..."
    ''' <summary>
    ''' The order matters: FillListView sends the combo's SelectedIndex, not this text, as the
    ''' product filter, so "ALL" goes as "0", "IntraDay" as "1" and "Delivery" as "2".
    ''' </summary>
    Private Product() As String = {"ALL", "IntraDay", "Delivery"}
    Private mblnMDIChild As Boolean
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    Private mobjGetControlParent As System.Windows.Forms.Form
    Private mobjRiskPreferences As UserConfiguration.RiskPreferences
    Private mblnDoRefresh As Boolean
    Private mobjCalledForm As System.Windows.Forms.Form
    Private mstrProfileId As String
    Private mstrProfileName As String
    Private mblnShowRiskPreferences As Boolean
    Private mstrUSBackofficeId As String
    Private mstrUSLoginId As String
    ''' <summary>
    ''' Both arrays have eight slots (0 to 7), but only slots 0 to 3 are ever filled: exchange,
    ''' market, product and, in slot 3, the back-office parameter name paired with the search
    ''' control's selected login id. The rest stay Nothing in the names and "" in the values.
    ''' </summary>
    Private mstrListRiskPreferencesParameters(7) As String
    Private mstrListRiskPreferencesValues(7) As String
    Private mobjBusinessLogic As BusinessLogic
#End Region

#Region "Constants..."
    ''' <summary>
    ''' The members number from 0, so Exchange, Market, Product and UserId equal 0 to 3, the request
    ''' slots they correspond to, and SIZE is 5.
    ''' </summary>
    Public Enum RISK_PREFERENCES
        Exchange
        Market
        Product
        UserId
        RPID
        SIZE
    End Enum
#End Region

    Dim mblnShowDockableSearchPnl As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Properties..."
    ''' <summary>
    ''' Returns the embedded editor's accept button only while that editor's Dock is not None;
    ''' otherwise it returns Nothing.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As System.Windows.Forms.Button
        Get
            If ctlRiskPreferences.Dock <> DockStyle.None Then
                Return ctlRiskPreferences.GetAcceptButton
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' The form stored here supplies the MDI parent for the called form and the title of the "no
    ''' record" messages. It also becomes CallingForm on the RiskPreferences object, and cmdClose
    ''' closes it, so it should be set before any of those paths run.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As System.Windows.Forms.Form
        Set(ByVal Value As System.Windows.Forms.Form)
            mobjGetControlParent = Value
            ctlRiskPreferences.GetParentForm = mobjGetControlParent
        End Set
    End Property
    ''' <summary>
    ''' When true, opening the called form copies the parent form's MdiParent, which reads
    ''' mobjGetControlParent, so GetParentForm must already be set.
    ''' </summary>
    Public Property IsMdiChild() As Boolean
        Get
            Return mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
            ctlRiskPreferences.IsMdiChild = mblnMDIChild
        End Set
    End Property
    Public Property CalledForm() As System.Windows.Forms.Form
        Get
            Return mobjCalledForm
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            mobjCalledForm = Value
            If Not mobjCalledForm Is Nothing Then
                ' Each assignment adds another Closing handler, and no earlier handler is removed,
                ' so the same form assigned twice gets CalledForm_Closing twice.
                AddHandler mobjCalledForm.Closing, AddressOf CalledForm_Closing
            End If
        End Set
    End Property
    Public Property RiskPreferences() As UserConfiguration.RiskPreferences
        Get
            Return mobjRiskPreferences
        End Get
        Set(ByVal Value As UserConfiguration.RiskPreferences)
            mobjRiskPreferences = Value
        End Set
    End Property
    ''' <summary>
    ''' Passes Me as the sender, so btnFind_Click's type check always chooses a reload here and
    ''' never an edit. A false value is stored but does nothing.
    ''' </summary>
    Public WriteOnly Property DoRefresh() As Boolean
        Set(ByVal Value As Boolean)
            mblnDoRefresh = Value
            If mblnDoRefresh Then
                btnFind_Click(Me, New System.EventArgs())
            End If
        End Set
    End Property
    Public Property BackofficeId() As String
        Get
            Return mstrUSBackofficeId
        End Get
        Set(ByVal Value As String)
            mstrUSBackofficeId = Value
            If Not mstrUSBackofficeId Is Nothing Then
                ' A Nothing id leaves the search control's account unchanged, but GetData still
                ' runs.
                ctlRPSearchControl.SelectedAccount = mstrUSBackofficeId
            End If
            ' With both BackofficeId and ProfileId Nothing, GetData clears the list instead of
            ' fetching.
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
            mstrProfileId = Value
            ' Only a non-Nothing id triggers the load and hands the id and this list to the
            ' embedded editor; assigning Nothing just clears the field.
            If Not mstrProfileId Is Nothing Then
                GetData()
                ctlRiskPreferences.ListRiskPreferences = Me
                ctlRiskPreferences.ProfileId = mstrProfileId
            End If
        End Set
    End Property
    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
            ctlRiskPreferences.ProfileName = mstrProfileName
        End Set
    End Property
    Public Property ShowRiskPreferences() As Boolean
        Get
            Return mblnShowRiskPreferences
        End Get
        Set(ByVal Value As Boolean)
            ' True freezes the search panel and shows the editor as a bordered strip docked at the
            ' bottom. False re-enables searching and undocks the editor. The add, edit,
            ' context-menu and default-open paths set this to true when no CalledForm is set.
            mblnShowRiskPreferences = Value
            If mblnShowRiskPreferences = False Then
                Me.pnlSearch.Enabled = True
                Me.pnlRiskPreferences.BorderStyle = System.Windows.Forms.BorderStyle.None
                Me.pnlRiskPreferences.Dock = System.Windows.Forms.DockStyle.None
            Else
                Me.pnlSearch.Enabled = False
                Me.pnlRiskPreferences.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                Me.pnlRiskPreferences.Dock = System.Windows.Forms.DockStyle.Bottom
            End If
        End Set
    End Property
    Private mblnProfileVisible As Boolean
    Public Property ProfileVisible() As Boolean
        Get
            Return mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            mblnProfileVisible = Value
            ctlRiskPreferences.ProfileVisible = Value
        End Set
    End Property

    Dim mblnUseAcceptButton As Boolean = True
    Dim mblnUseCancelButton As Boolean = True
    ''' <summary>
    ''' 2012.01.23 - allows you to exclude accept button from being managed by this control
    ''' </summary>
    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseAcceptButton = value
        End Set
    End Property

    ''' <summary>
    ''' 2012.01.23 - allows you to exclude Cancel button from being managed by this control
    ''' </summary>
    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseCancelButton = value
        End Set
    End Property

    Property MakeDockableSearchPnl() As Boolean
        Get
            Return mblnShowDockableSearchPnl
        End Get
        Set(ByVal value As Boolean)
            mblnShowDockableSearchPnl = value
        End Set
    End Property

#End Region

#Region "GetData..."
    ''' <summary>
    ''' Example: if BackofficeId is "A1" and ProfileId is Nothing, the Else branch locks the search
    ''' control, Find and Close, then fetches. Nothing shown here re-enables those three controls.
    ''' </summary>
    Public Sub GetData()
        If mstrUSBackofficeId Is Nothing And mstrProfileId Is Nothing Then
            Me.ctlInheritedList.Items.Clear()
            ctlRPSearchControl.SelectedAccount = ""
        Else
            ctlRPSearchControl.Enabled = False
            ctlInheritedList.Enabled = True
            btnFind.Enabled = False
            cmdClose.Enabled = False

            ' Passing Me guarantees btnFind_Click reloads even if the list has focus.
            btnFind_Click(Me, New System.EventArgs())
        End If
    End Sub
#End Region

#Region "SetId..."
    Public WriteOnly Property SetID() As String
        Set(ByVal value As String)
            ctlRPSearchControl.SelectedId = value
            ' Reloads at once, so the new id takes effect only if the server helper from Load is
            ' already in place.
            Call FillListView()
        End Set
    End Property

    ''' <summary>
    ''' Opens record pstrID in the editor without needing a list selection, but only when the list
    ''' has at least one row. An empty list does nothing and shows no message. Unlike btnEdit_Click,
    ''' this path does not call PreEditUserRiskPreferences.
    ''' </summary>
    Public Sub DefaultOpenSelectedID(ByVal pstrID As String)
        Try
            If Me.ctlInheritedList.Items.Count > 0 Then
                If Not String.IsNullOrEmpty(pstrID) Then
                    mstrUSLoginId = ctlRPSearchControl.SelectedLoginId
                    mstrUSBackofficeId = ctlRPSearchControl.SelectedAccount
                    If Not (mobjCalledForm Is Nothing) Then
                        If mblnMDIChild Then
                            mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
                        End If
                        mobjCalledForm.Show()
                        If Not mobjRiskPreferences Is Nothing Then
                            mobjRiskPreferences.GetCallerName = Nothing
                            mobjRiskPreferences.CallingForm = mobjGetControlParent
                            ' CInt throws on a non-numeric id; the Catch below only logs it, so
                            ' the user sees no message.
                            mobjRiskPreferences.Id = CInt(pstrID)
                        End If
                    Else
                        ShowRiskPreferences = True
                        ctlRiskPreferences.ListRiskPreferences = Me
                        ctlRiskPreferences.GetCallerName = Nothing
                        ctlRiskPreferences.Id = CInt(pstrID)
                    End If
                Else
                    MyMessage.Show("There is no Record Selected", "", mobjGetControlParent.Text, CustomDialogIcons.Information)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while DefaultSelectedID : " & ex.Message)
        End Try
    End Sub
#End Region

#Region "Initialize Backoffice and Profiles..."
    ''' <summary>
    ''' Login details from BusinessLogic override those set in Load only when the object and its
    ''' LoginDetails are both non-Nothing. The product combo is then filled.
    ''' </summary>
    Private Sub InitializeRiskPreferences()
        If Not mobjBusinessLogic Is Nothing Then
            If Not mobjBusinessLogic.LoginDetails Is Nothing Then
                ctlRPSearchControl.LoginDetails = mobjBusinessLogic.LoginDetails
            End If
        End If
        Call FillProductCombo()
    End Sub
    Private Sub FillProductCombo()
        For icntr As Integer = 0 To Product.Length - 1
            ' The Contains check keeps a repeated call from adding the three entries twice.
            If Not cboURPProduct.Items.Contains(Product(icntr)) Then
                cboURPProduct.Items.Add(Product(icntr))
            End If
        Next
        ' Selecting index 0 makes "ALL" the default product filter.
        cboURPProduct.SelectedIndex = 0
    End Sub
    Private Sub FillListView()
        ' Clearing first ensures no value from an earlier request lingers in the unused slots.
        EmptyValuesArray()
        mstrListRiskPreferencesValues(0) = ctlRPSearchControl.SelectedExchangeId
        mstrListRiskPreferencesValues(1) = ctlRPSearchControl.SelectedMarketId
        mstrListRiskPreferencesValues(3) = ctlRPSearchControl.SelectedLoginId
        mstrListRiskPreferencesValues(2) = CStr(cboURPProduct.SelectedIndex)
        Dim objRecord As RecordHelper
        ' Sends the four filters in the slot order set up in Load. The reply is parsed by
        ' RecordHelper, where row 0 holds the status in field 0 and a message in field 1.
        Dim strData As String = mobjGetDataFromServer.GetDataFromServer(Constants.RiskPreferences.SERVLET_NAME_LIST_RISKPREFERENCES, mstrListRiskPreferencesParameters, mstrListRiskPreferencesValues, False, Nothing)
        objRecord = New RecordHelper(strData)
        ' A status of 0 means success. A non-numeric status makes CInt throw, and nothing in this
        ' method catches it.
        If CInt(objRecord.getField(0, 0)) = 0 Then
            Dim ctr As Integer
            ' Data rows begin at ROW_DATA_START; the rows before it are not rewritten.
            For ctr = Constants.General.ROW_DATA_START To objRecord.records.Length - 1
                ' Blank values in columns 2, 3 and 4 are replaced with "ALL" before display; for
                ' example, a row with an empty market shows "ALL" in that column.
                If objRecord.getField(ctr, 2) = "" Then
                    objRecord.setField(ctr, 2, "ALL")
                End If
                If objRecord.getField(ctr, 3) = "" Then
                    objRecord.setField(ctr, 3, "ALL")
                End If
                If objRecord.getField(ctr, 4) = "" Then
                    objRecord.setField(ctr, 4, "ALL")
                End If
            Next
            ctlInheritedList.AutoAdjustSize = False
            ctlInheritedList.SetMessage(objRecord)
        Else
            ' On a non-zero status, the server's message is shown and the list keeps its previous
            ' contents.
            MyMessage.Show(objRecord.getField(0, 1), "", GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
        End If
    End Sub
#End Region

#Region "Button click..."
    ''' <summary>
    ''' Add always runs in ADD_MODE with caller name "USER LEVEL". It first records the search
    ''' control's current login and account so that later reads of LoginId and BackofficeId reflect
    ''' the selection.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        mstrUSLoginId = ctlRPSearchControl.SelectedLoginId
        mstrUSBackofficeId = ctlRPSearchControl.SelectedAccount
        If Not mobjCalledForm Is Nothing Then
            If mblnMDIChild Then
                mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
            End If
            mobjCalledForm.Show()
            ' Activate brings the form forward; this matters when a hidden form from an earlier
            ' close is reshown.
            mobjCalledForm.Activate()
            If Not mobjRiskPreferences Is Nothing Then
                mobjRiskPreferences.GetCallerName = "USER LEVEL"
                mobjRiskPreferences.CallingForm = mobjGetControlParent
                mobjRiskPreferences.Id = Constants.General.ADD_MODE
                mobjRiskPreferences.PreEditUserRiskPreferences()
            End If
        Else
            ShowRiskPreferences = True
            ctlRiskPreferences.ListRiskPreferences = Me
            ctlRiskPreferences.GetCallerName = "USER LEVEL"
            ctlRiskPreferences.Id = Constants.General.ADD_MODE
            ctlRiskPreferences.PreEditUserRiskPreferences()
        End If
    End Sub
    ''' <summary>
    ''' An empty list and a list with no selection give the same message. The record id comes from
    ''' the first column's text of the first selected row.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If Me.ctlInheritedList.Items.Count > 0 Then
            If Me.ctlInheritedList.SelectedItems.Count > 0 Then
                mstrUSLoginId = ctlRPSearchControl.SelectedLoginId
                mstrUSBackofficeId = ctlRPSearchControl.SelectedAccount
                If Not (mobjCalledForm Is Nothing) Then
                    If mblnMDIChild Then
                        mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
                    End If
                    mobjCalledForm.Show()
                    mobjCalledForm.Activate()
                    If Not mobjRiskPreferences Is Nothing Then
                        mobjRiskPreferences.GetCallerName = Nothing
                        mobjRiskPreferences.CallingForm = mobjGetControlParent
                        ' CInt throws if that text is not numeric, and this handler has no Try.
                        mobjRiskPreferences.Id = CInt(Me.ctlInheritedList.SelectedItems(0).Text)
                        mobjRiskPreferences.PreEditUserRiskPreferences()
                    End If
                Else
                    ShowRiskPreferences = True
                    ctlRiskPreferences.ListRiskPreferences = Me
                    ctlRiskPreferences.GetCallerName = Nothing
                    ctlRiskPreferences.Id = CInt(Me.ctlInheritedList.SelectedItems(0).Text)
                    ctlRiskPreferences.PreEditUserRiskPreferences()
                End If
            Else
                MyMessage.Show("There is no Record Selected", "", mobjGetControlParent.Text, CustomDialogIcons.Information)
            End If
        Else
            MyMessage.Show("There is no Record Selected", "", mobjGetControlParent.Text, CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Because btnFind is made the form's AcceptButton, pressing Enter while the list is focused
    ''' opens the selected row for edit. Example: the sender is the Find Button and the list is
    ''' focused, so the edit path runs. Internal callers pass Me, whose type equals this control's,
    ''' so they always take the reload path.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        If ctlInheritedList.Focused = True AndAlso sender.GetType IsNot Me.GetType Then
            Call btnEdit_Click(sender, e)
        Else
            FillListView()
        End If
    End Sub

    ''' <summary>
    ''' A public way to reload the list with the current filters.
    ''' </summary>
    Public Sub RefreshMe()
        FillListView()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Closing is skipped when no parent form has been set.
        If Not mobjGetControlParent Is Nothing Then
            mobjGetControlParent.Close()
        End If
    End Sub
#End Region

#Region "Context Menu Click..."
    ''' <summary>
    ''' One handler serves three menu items, and the clicked item's text becomes the caller name.
    ''' Add mode is set, but PreEditUserRiskPreferences is not called here, unlike btnAdd_Click.
    ''' </summary>
    Private Sub mnuContextAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntContextUserDetail.Click, mntContextUserGroup.Click, mntContextSecurity.Click
        mstrUSLoginId = ctlRPSearchControl.SelectedLoginId
        mstrUSBackofficeId = ctlRPSearchControl.SelectedAccount
        If Not mobjCalledForm Is Nothing Then
            If mblnMDIChild Then
                mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
            End If
            mobjCalledForm.Show()
            If Not mobjRiskPreferences Is Nothing Then
                mobjRiskPreferences.GetCallerName = DirectCast(sender, MenuItem).Text
                mobjRiskPreferences.CallingForm = mobjGetControlParent
                mobjRiskPreferences.Id = Constants.General.ADD_MODE
            End If
        Else
            ShowRiskPreferences = True
            ctlRiskPreferences.ListRiskPreferences = Me
            ctlRiskPreferences.GetCallerName = DirectCast(sender, MenuItem).Text
            ctlRiskPreferences.Id = Constants.General.ADD_MODE
        End If
    End Sub
#End Region

#Region "InheritedList Resize Column..."
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' Every completed column resize refetches from the server through the reload path.
        btnFind_Click(Me, New System.EventArgs())
    End Sub
#End Region

#Region "Load..."
    Private Sub ListRiskPreferences_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The server helper and login details are fetched only at run time, so the designer never
        ' makes server calls. The search control options below are set in both cases.
        If IsInDesignerMode() = False Then
            mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance

            ctlRPSearchControl.LoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
            Me.InitializeRiskPreferences()
        End If

        ctlRPSearchControl.ShowDeliverySegments = True
        ctlRPSearchControl.ShowProfile = mblnProfileVisible
        ctlRPSearchControl.DisableBuyIntra = False
        ctlRPSearchControl.ShowIntraDay = False
        ctlRPSearchControl.ShowBuySell = False

        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_RiskPreferences
        ctlRiskPreferences.ListRiskPreferences = Me

        ' Names are placed in the same slots FillListView fills with values; both arrays must stay
        ' aligned by index.
        mstrListRiskPreferencesParameters(0) = Constants.RiskPreferences.PARAMEXCHANGE
        mstrListRiskPreferencesParameters(1) = Constants.RiskPreferences.PARAMMARKET
        mstrListRiskPreferencesParameters(3) = Constants.RiskPreferences.PARAMBACKOFFICEID
        mstrListRiskPreferencesParameters(2) = Constants.RiskPreferences.PARAMPRODUCT
    End Sub
    Private Sub EmptyValuesArray()
        ' Resets all eight value slots to "", not just the four that are filled.
        For ictr As Integer = 0 To mstrListRiskPreferencesValues.Length - 1
            mstrListRiskPreferencesValues(ictr) = ""
        Next
    End Sub
#End Region

#Region "Closing..."

    Dim mblnMainFormIsActuallyClosed As Boolean

    Public Sub MainFormIsActuallyClosed()
        ' Once this is called, the called form's next Closing is allowed to proceed.
        mblnMainFormIsActuallyClosed = True
    End Sub

    ''' <summary>
    ''' Until the main form is really closing, the called form is cancelled and hidden so it can be
    ''' reshown, and the parent form is shown again. The call to sender.Hide is late-bound on an
    ''' Object.
    ''' </summary>
    Private Sub CalledForm_Closing(ByVal sender As Object, ByVal e As CancelEventArgs)
        If Not mblnMainFormIsActuallyClosed Then
            sender.Hide()
            e.Cancel = True
            If IsNothing(mobjGetControlParent) = False Then
                mobjGetControlParent.Show()
            End If
        Else
            e.Cancel = False
        End If
    End Sub
#End Region

    ''' <summary>
    ''' When the control joins a form, it takes over Enter for btnFind and Esc for cmdClose only if
    ''' the form has none and the matching Use flag is true. If the form's button is already this
    ''' control's and the flag is false, the control releases it.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)

        If Me.ParentForm IsNot Nothing Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then Me.ParentForm.AcceptButton = btnFind
            ElseIf CType(Me.ParentForm.AcceptButton, System.Windows.Forms.Button).Handle.ToInt32 = btnFind.Handle.ToInt32 Then
                If Not mblnUseAcceptButton Then Me.ParentForm.AcceptButton = Nothing
            End If

            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then Me.ParentForm.CancelButton = cmdClose
            ElseIf CType(Me.ParentForm.CancelButton, System.Windows.Forms.Button).Handle.ToInt32 = cmdClose.Handle.ToInt32 Then
                If Not mblnUseCancelButton Then Me.ParentForm.CancelButton = Nothing
            End If

        Else
            ' Without a parent form, Find and Close have nothing to act on, so both are hidden.
            btnFind.Visible = False
            cmdClose.Visible = False

        End If

        MyBase.OnParentChanged(e)

    End Sub

    ''' <summary>
    ''' Only slot 0 of the four-slot request arrays is used, holding the selected row's id.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim objRetVal As RecordHelper = Nothing
        Dim strServletParam(3) As String
        Dim strValue(3) As String
        Dim strData As String
        If Me.ctlInheritedList.Items.Count > 0 Then
            If Me.ctlInheritedList.SelectedItems.Count = 0 Then
                MyMessage.Show("Please Select the Record to be deleted", "", GUI.Constants.MY_TITLE, CustomDialogIcons.Warning)
            Else
                Try
                    If (CommonDialog.MyMessage.Show("Are you sure you want to Delete the selected Risk Preference Record ?", "", GUI.Constants.MY_TITLE, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes) Then
                        strServletParam(0) = Constants.RiskPreferences.f_Id
                        strValue(0) = CStr(Me.ctlInheritedList.SelectedItems(0).Text)
                        strData = mobjGetDataFromServer.GetDataFromServer(Constants.RiskPreferences.SERVLET_NAME_DELETE_RISKPREFERENCES, strServletParam, strValue, False, Nothing)
                        objRetVal = New RecordHelper(strData)
                        ' On success, the list is refetched so the deleted row disappears.
                        ' Otherwise the server's message is shown.
                        If CInt(objRetVal.getField(0, 0)) = Constants.General.SUCCESS_FLAG Then
                            FillListView()
                        Else
                            MyMessage.Show(objRetVal.getField(0, 1), "", GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
                        End If
                    End If
                Catch ex As Exception
                    ' If the reply was parsed before the failure, its message is shown; otherwise
                    ' the exception's message is.
                    MyMessage.Show(If(objRetVal Is Nothing, ex.Message, objRetVal.getField(0, 1)), "", GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
                End Try
            End If
        End If
    End Sub

    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        ' Double-clicking follows the same checks and edit path as the Edit button.
        btnEdit_Click(sender, e)
    End Sub

End Class
