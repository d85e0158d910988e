' Lists the deposit records of the user account chosen in the search control, and opens
' frmUserDeposit to add or edit one. On load the form fills the product combo, sets up the search
' control and writes parameter names into fixed slots indexed by UserDepositParam. Each search
' clears the value array, fills the matching slots from the search control and product combo,
' posts both arrays to the user-deposit servlet through GetDataFromServer, and loads the parsed
' reply into ctlInheritedList. After every search the Add and Edit buttons swap visibility
' depending on whether a row ended up selected.
Imports System.Text

Public Class frmListUserDeposit


#Region "Enums"
    ''' <summary>
    ''' Members are used as indexes into the two parameter arrays, so Exchange through Group map to
    ''' slots 0 to 4; SIZE is never used as an index in this form.
    ''' </summary>
    Enum UserDepositParam
        Exchange
        Market
        Segment
        Account
        Group
        SIZE
    End Enum
#End Region

#Region "Variables"
    ''' <summary>
    ''' Order matters because an entry's position here becomes its cboProduct index, and that index
    ''' is what the search sends as the segment value, with "ALL" at 0 meaning no segment filter.
    ''' </summary>
    Private Product() As String = New String() {"ALL", "IntraDay", "Delivery"}
    ''' <summary>
    ''' An upper bound of 7 gives each array 8 slots. Only slots 0 to 4 get names at load, so slots
    ''' 5 to 7 keep Nothing as their name and hold "" after EmptyValuesArray.
    ''' </summary>
    Dim mstrFetchParameterNames(7), mstrFetchParameterValues(7) As String
#End Region

#Region "Properties"
    ''' <summary>
    ''' This property passes straight through to the search control, so setting it changes the
    ''' account that the next search filters on.
    ''' </summary>
    Public Property BackOfficeId() As String
        Get
            Return ctlSearchControl.SelectedAccount
        End Get
        Set(ByVal Value As String)
            ctlSearchControl.SelectedAccount = Value
        End Set
    End Property
#End Region

#Region "Functions"
    ''' <summary>
    ''' It checks that a user ID is selected in the search control.
    ''' If so, data is fetched from the server (by calling servlet) and
    ''' displayed in the inheritedlist control.
    ''' </summary>
    Private Sub FillListView()
        Dim lstrAccount As String = ctlSearchControl.SelectedAccount

        ' An account that is empty or only spaces counts as no selection, and no request is sent.
        If lstrAccount.Trim.Length > 0 Then
            GetDataByCallingServlet()
        Else
            CommonDialog.MyMessage.Show("Please select user ID", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Error)
        End If

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns string for filtering ZALRORO data records
    ''' </summary>
    ''' <returns>string for filtering ZALRORO data records</returns>
    ''' -----------------------------------------------------------------------------
    Public Overridable Function GetWhereClauseForZALRORO() As String
        ' Each filter that is set adds "field = value", joined with " AND ". For example, exchange
        ' 1 with account AB'C gives "<exchange field> = 1 AND <back-office field> = 'AB''C'". Ids
        ' that are "" or "0" are skipped, and any exception yields "", which applies no filter.
        Dim strWhere As New StringBuilder
        Try
            If (ctlSearchControl.SelectedExchangeId <> "" And ctlSearchControl.SelectedExchangeId <> "0") Then
                If strWhere.Length > 0 Then strWhere.Append(" AND ")
                strWhere.Append(Constants.UserDepositBean.f_Exchange)
                strWhere.Append(" = ")
                strWhere.Append(ctlSearchControl.SelectedExchangeId)
            End If

            If (ctlSearchControl.SelectedSegmentId <> "" And ctlSearchControl.SelectedSegmentId <> "0") Then
                If strWhere.Length > 0 Then strWhere.Append(" AND ")
                strWhere.Append(Constants.UserDepositBean.f_Segment)
                strWhere.Append(" = ")
                strWhere.Append(ctlSearchControl.SelectedSegmentId)
            End If

            If (ctlSearchControl.SelectedMarketId <> "" And ctlSearchControl.SelectedMarketId <> "0") Then
                If strWhere.Length > 0 Then strWhere.Append(" AND ")
                strWhere.Append(Constants.UserDepositBean.f_Market)
                strWhere.Append(" = ")
                strWhere.Append(ctlSearchControl.SelectedMarketId)
            End If

            If (ctlSearchControl.SelectedAccount <> "") Then
                If strWhere.Length > 0 Then strWhere.Append(" AND ")
                strWhere.Append(Constants.UserDepositBean.f_UsBackOfficeId)
                strWhere.Append(" = ")
                strWhere.Append("'")
                ' Single quotes are doubled so the account can sit inside a quoted SQL string
                ' literal. The numeric ids above are appended without quotes.
                strWhere.Append(ctlSearchControl.SelectedAccount.Replace("'", "''"))
                strWhere.Append("'")
            End If

            Return strWhere.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' All Search Control data validations are completed, Following block of query is generated and called
    ''' This Functiom will call a query on server and fill the fields at inheridedlist view.
    ''' </summary>
    Private Sub GetDataByCallingServlet()
        Dim strResponseFromServer As String = ""

        Dim objData As RecordSplitter.RecordHelper

        Cursor = Cursors.WaitCursor

        'clear parameter value array first
        EmptyValuesArray()

        'as mstrFetchParameters array will have max size of 7
        'fill its values from left to right and keep remaining elements empty
        ctlInheritedList.Items.Clear()

        ' A zero id leaves its slot as "", which sends no exchange or market filter.
        If ctlSearchControl.SelectedExchangeId <> 0 Then
            mstrFetchParameterValues(UserDepositParam.Exchange) = ctlSearchControl.SelectedExchangeId
        End If

        If ctlSearchControl.SelectedMarketId <> 0 Then
            mstrFetchParameterValues(UserDepositParam.Market) = ctlSearchControl.SelectedMarketId
        End If

        ' Index 0 ("ALL") leaves the segment slot empty, while IntraDay and Delivery send "1" and
        ' "2" respectively.
        If cboProduct.SelectedIndex <> 0 Then
            mstrFetchParameterValues(UserDepositParam.Segment) = cboProduct.SelectedIndex
        End If

        ' Account and group are always sent, even when blank, unlike the optional filters above.
        mstrFetchParameterValues(UserDepositParam.Account) = ctlSearchControl.SelectedAccount
        mstrFetchParameterValues(UserDepositParam.Group) = ctlSearchControl.SelectedGroup

        Try
            ' If the call fails, the error is shown and strResponseFromServer stays "", which is
            ' still parsed below.
            strResponseFromServer = GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_LIST_USER_DEPOSIT, mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing, False, "")

        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try

        'now call function to split and display different fields in string into inherited list
        objData = New RecordSplitter.RecordHelper(strResponseFromServer)
        Try
            ' The header row carries the status. A "1" in field 0, or "NULL" in field 1, is
            ' treated as an error, and field 1 is shown as the message.
            If objData.getField(0, 0) = "1" OrElse objData.getField(0, 1) = "NULL" Then
                CommonDialog.MyMessage.Show(objData.getField(0, 1), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Error)
            Else
                Dim lintCounter As Integer
                ' Data rows start two rows after ROW_DATA_START. Blank values in columns 2 to 5
                ' are replaced with "ALL" before display, matching the "ALL" wording of the
                ' product combo.
                For lintCounter = Constants.General.ROW_DATA_START + 2 To objData.records.Length
                    If objData.getField(lintCounter, 2) = "" Then
                        objData.setField(lintCounter, 2, "ALL")
                    End If

                    If objData.getField(lintCounter, 3) = "" Then
                        objData.setField(lintCounter, 3, "ALL")
                    End If

                    If objData.getField(lintCounter, 4) = "" Then
                        objData.setField(lintCounter, 4, "ALL")
                    End If

                    If objData.getField(lintCounter, 5) = "" Then
                        objData.setField(lintCounter, 5, "ALL")
                    End If

                Next
                'clear any error message currently set (e.g. noinstruments to select)
                ctlInheritedList.Clear()
                ' The whole helper is handed over, and the list builds its rows from it.
                ctlInheritedList.SetMessage(objData)
                ' Selecting the first row makes the caller show Edit instead of Add, and lets Find
                ' open that row directly.
                If CBool(ctlInheritedList.Items.Count) Then ctlInheritedList.Items(0).Selected = True
            End If

            'clear any wait or error message
            Cursor = Cursors.Default
            ctlInheritedList.Focus()

        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The Contains check stops repeated calls from duplicating entries, and the selection is
    ''' always reset to "ALL".
    ''' </summary>
    Private Sub FillProductCombo()

        Dim lintCounter As Integer

        For lintCounter = 0 To Product.Length - 1
            If Not cboProduct.Items.Contains(Product(lintCounter)) Then
                cboProduct.Items.Add(Product(lintCounter))
            End If
        Next
        cboProduct.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Every one of the 8 value slots is reset, so no filter from an earlier search can carry over
    ''' into the next request.
    ''' </summary>
    Private Sub EmptyValuesArray()
        Dim lintCounter As Integer

        For lintCounter = 0 To mstrFetchParameterValues.Length - 1
            mstrFetchParameterValues(lintCounter) = ""
        Next
    End Sub

    ''' <summary>
    ''' This is a public entry point that reruns the search and then swaps Add and Edit, using the
    ''' same rule as Load and Find.
    ''' </summary>
    Public Sub RefreshMe()
        FillListView()

        If ctlInheritedList.SelectedItems.Count > 0 Then
            btnEdit.Visible = True
            btnAdd.Visible = False
        Else
            btnEdit.Visible = False
            btnAdd.Visible = True
        End If
    End Sub
#End Region

#Region "Form Evevnts"

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmListUserDeposit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillProductCombo()
        ctlSearchControl.DisableFields = False
        ctlSearchControl.ShowSymbol = False
        ctlSearchControl.ShowIntraDay = False
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_USERDEPOSIT
        ' Parameter names are written once here, while their values are rewritten on every search.
        mstrFetchParameterNames(UserDepositParam.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
        mstrFetchParameterNames(UserDepositParam.Market) = Constants.SearchConstants.PARAMMARKET
        mstrFetchParameterNames(UserDepositParam.Segment) = Constants.SearchConstants.PARAMSEGMENT
        mstrFetchParameterNames(UserDepositParam.Account) = Constants.UserBean.f_BackOfficeId
        mstrFetchParameterNames(UserDepositParam.Group) = Constants.SearchConstants.PARAMGROUP
        ShowDockableMsgPnl(Me, pnlSearch, "UserDeposit Search.", 3, ctlInheritedList, dockmanger)
        ctlInheritedList.ForeColor = Color.Black
        If ctlInheritedList.SelectedItems.Count > 0 Then
            btnEdit.Visible = True
            btnAdd.Visible = False
        Else
            btnEdit.Visible = False
            btnAdd.Visible = True
        End If

    End Sub
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' When the list has focus, Find opens the selected row for editing instead of searching
        ' again.
        If ctlInheritedList.Focused = False Then

            FillListView()

        Else
            btnEdit_Click(Nothing, Nothing)
        End If

        If ctlInheritedList.SelectedItems.Count > 0 Then
            btnEdit.Visible = True
            btnAdd.Visible = False
        Else
            btnEdit.Visible = False
            btnAdd.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Double-clicking a row in the list goes through the same path as the Edit button.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, _
                                                                                                ctlInheritedList.DoubleClick
        Dim lfrmUserDeposit As New frmUserDeposit

        If ctlInheritedList.SelectedItems.Count > 0 Then
            ' The first column's text must parse as an integer id, or Convert.ToInt32 throws.
            lfrmUserDeposit.Id = Convert.ToInt32(ctlInheritedList.SelectedItems(0).Text)
            lfrmUserDeposit.ListUserDepositForm = Me
            If gblnMDIChild = True Then lfrmUserDeposit.MdiParent = Me.MdiParent
            ' Every opened editor gets its own subscription, so any of them can push a login id
            ' back into this form.
            AddHandler lfrmUserDeposit.ConsurnedUser, AddressOf ConsurnedUser
            lfrmUserDeposit.Show()
        Else
            CommonDialog.MyMessage.Show("There is no User Deposit Selected", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Error)
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim lfrmUserDeposit As New frmUserDeposit

        lfrmUserDeposit.ListUserDepositForm = Me
        If gblnMDIChild = True Then lfrmUserDeposit.MdiParent = Me.MdiParent
        AddHandler lfrmUserDeposit.ConsurnedUser, AddressOf ConsurnedUser
        ' A new deposit is pre-filled with whatever account is currently selected in the search
        ' control.
        lfrmUserDeposit.BackOfficeId = ctlSearchControl.SelectedAccount
        lfrmUserDeposit.Show()
    End Sub

    ''' <summary>
    ''' This only sets the account in the search control; the list is not reloaded until the next
    ''' search.
    ''' </summary>
    Private Sub ConsurnedUser(ByVal pstrLoginId As String)
        ctlSearchControl.SelectedAccount = pstrLoginId
    End Sub

    Private Sub frmListUserDeposit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub
    ''' <summary>
    ''' Because this reuses the Find handler, a resize while the list has focus opens the editor
    ''' instead of refreshing the list.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind_Click(Me, New EventArgs)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub
#End Region

End Class
