' Shows a margin summary grid fetched from the server with exchange, market, segment, category,
' intraday and M2M% filters, and lets the operator cancel or square off orders for the checked
' users or for every listed user. Manual finds, the five-minute timer and the public entry points
' all go through FetchDataFromServer, which fills parallel parameter name/value arrays.
' Synchronous fetches rebuild the grid in RefreshBook, while background fetches update matching
' rows in HandleAsynchronousResponse. Trade notifications reaching AutoRefresh are checked against
' the filter snapshot saved by the last find, then batched for two seconds under a lock before the
' refetch. Server replies are marshalled to the UI thread before the grid is touched.
Imports System.Threading
Imports System.Configuration
Imports Utilities
Imports Infrastructure
Imports HTTPRequestHelper

''' <summary>
''' Implements IBaseForm so that other code can read values of the selected summary row through
''' GetValue.
''' </summary>
Public Class frmAdminMarginSummary : Implements IBaseForm

    ''' <summary>
    ''' Set to True only for the duration of the double-click call to OpenUserDetail, which sends
    ''' the deposit pre-edit request only while it is set.
    ''' </summary>
    Public UserDepFlag As Boolean = False
    ''' <summary>
    ''' Values carried by the category combo items. FetchDataFromServer sends the selected value as
    ''' the category parameter, so All goes out as -1, User as 0, Securities as 1 and Commodity as
    ''' 2.
    ''' </summary>
    Public Enum CATEGORY
        ALL = -1
        User
        Securities
        Commodotity
        SIZE = 4
    End Enum
    ''' <summary>
    ''' Positions in the parallel summary name/value arrays. Each name is set once on load, and the
    ''' matching value is rewritten on every fetch; SIZE is used only to size those arrays.
    ''' </summary>
    Public Enum SummaryParameters
        Id
        LoginId
        BackOfficeId
        Exchange
        Market
        DepositLevel
        Intraday
        Category
        Segment
        MTMPFilterType
        MTMPFilterValue
        MTMMinRange
        MTMMaxRange
        ExcludeBuyOption
        SIZE
    End Enum

    Public Enum DEPOSIT_LEVEL
        User
        Category
        Exchange
        Exchange_Market
        Exchange_Market_Segment
        Market
        Market_Segment
        Size
    End Enum

    ''' <summary>
    ''' Positions in the deposit-level name/value arrays; BackOfficeIdChanged writes values 1 and 2,
    ''' the LoginId and BackOfficeId slots.
    ''' </summary>
    Public Enum DepositLevelParameters
        Id
        LoginId
        BackOfficeId
        SIZE
    End Enum
    ''' <summary>
    ''' Summary request arrays, sized in the Load handler. Names and values must stay aligned index
    ''' by index because both are passed together to GetDataFromServer.
    ''' </summary>
    Dim mstrSummaryParameterNames() As String
    Dim mstrSummaryParameterValues() As String

    ''' <summary>
    ''' Detail request arrays; slot 0 carries the turnover summary key taken from the selected
    ''' summary row.
    ''' </summary>
    Dim mstrDetailParameterNames() As String
    Dim mstrDetailParameterValues() As String
    ''' <summary>
    ''' DepositLevelParameters.SIZE is 3, so these arrays have five slots, indices 0 to 4.
    ''' </summary>
    Dim mstrDepositLevelParameterNames(DepositLevelParameters.SIZE + 1) As String
    Dim mstrDepositLevelParameterValues(DepositLevelParameters.SIZE + 1) As String
    ''' <summary>
    ''' Set at the end of the Load handler; AutoRefresh ignores trade notifications until then.
    ''' </summary>
    Dim mblnIsLoaded As Boolean

    ''' <summary>
    ''' Callback for the deposit pre-edit request sent by OpenUserDetail.
    ''' </summary>
    Dim mobjUserDepositDelegate As HTTPHelper.ResponseReturned = AddressOf RefreshUserDeposit
    'Delegate for auto refresh based on the last trade feed for that user.
    Dim mobjAutoRefreshDelegate As HTTPHelper.ResponseReturned
    ''' <summary>
    ''' Created the first time FetchDataFromServer is entered from a non-UI thread and reused for
    ''' every later marshalled call.
    ''' </summary>
    Dim mobjRefreshDelegate As RefreshDelegate
    ''' <summary>
    ''' Mirrors chkAutoRefresh; it enables the refresh timer and gates AutoRefresh.
    ''' </summary>
    Private mblnAutoRefresh As Boolean

    ' A latency optimizer for smoothing the autoRefresh of data.
    Dim mobjLoadOptimizer As System.Threading.Timer
    ' List for caching the last updated client with respect to the last
    ' trade.
    Dim mobjCachedTradeClients As List(Of String)
    ''' <summary>
    ''' Guards mobjCachedTradeClients and mobjLoadOptimizer, which AutoRefresh and the timer
    ''' callback touch from different threads.
    ''' </summary>
    Private ReadOnly mobjCacheLock As New Object
    ''' <summary>
    ''' Callback for synchronous fetches; RefreshBook replaces the whole grid with the reply.
    ''' </summary>
    Dim mobjDelegate As HTTPHelper.ResponseReturned = AddressOf RefreshBook
    ''' <summary>
    ''' Snapshot of the filter selections, taken by SetFilters when a synchronous fetch starts.
    ''' checkForFilter compares incoming trades against it, so trades are judged by the filters of
    ''' the last find, not by the current combo contents. Entries stay Nothing until the first
    ''' synchronous fetch, and until then every trade passes.
    ''' </summary>
    Dim mstrFilterParam(8) As String
#Region "Asynchronous Methods"
    ''' <summary>
    ''' Signature matches FetchDataFromServer so the method can re-invoke itself on the UI thread.
    ''' </summary>
    Private Delegate Sub RefreshDelegate(ByVal pstrLoginId As String, ByVal pblnCalled_Synchronously As Boolean)
#End Region

#Region " Auto Generated Code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Clears the button tags that SelectedNodes reads as its mode flag.
    ''' </summary>
    Private Sub IntializeComponent_Custom()
        btnCancel.Tag = ""
        btnCancelAll.Tag = ""

    End Sub
#End Region

#Region " Form Events "

    ''' <summary>
    ''' Alt+R runs the same validation and fetch as the Find button.
    ''' </summary>
    Private Sub frmAdminMarginSummary_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.Alt = True AndAlso e.KeyCode = Keys.R Then
            btnFind_Click(Me, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Sets up the controls, the parameter name tables and the refresh timer. The find and refresh
    ''' paths rely on these arrays being sized and named here first.
    ''' </summary>
    Private Sub frmAdminMarginSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim objAppSettingReader As New AppSettingsReader
        ctlInheritedList.CheckBoxes = True
        ctlDetailInheritedList.CheckBoxes = True

        ' SummaryParameters.SIZE is 14, so each summary array gets 17 slots; only the indices
        ' named below receive names.
        ReDim mstrSummaryParameterNames(SummaryParameters.SIZE + 2)
        ReDim mstrSummaryParameterValues(SummaryParameters.SIZE + 2)
        ReDim mstrDetailParameterNames(2)
        ReDim mstrDetailParameterValues(2)
        ' Selecting the first filter type up front gives FetchDataFromServer a non-null
        ' SelectedItem to read.
        cboMTMPFilterType.SelectedIndex = 0

        mstrDepositLevelParameterNames(DepositLevelParameters.Id) = Constants.UserBean.f_Id
        mstrDepositLevelParameterNames(DepositLevelParameters.LoginId) = Constants.UserBean.f_LoginId
        mstrDepositLevelParameterNames(DepositLevelParameters.BackOfficeId) = Constants.UserBean.f_BackOfficeId

        mstrSummaryParameterNames(SummaryParameters.Id) = Constants.UserBean.f_Id
        mstrSummaryParameterNames(SummaryParameters.LoginId) = Constants.UserBean.f_LoginId
        mstrSummaryParameterNames(SummaryParameters.BackOfficeId) = Constants.UserBean.f_BackOfficeId
        mstrSummaryParameterNames(SummaryParameters.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
        mstrSummaryParameterNames(SummaryParameters.Market) = Constants.SearchConstants.PARAMMARKET
        mstrSummaryParameterNames(SummaryParameters.Segment) = Constants.UserDepositBean.f_Segment
        mstrSummaryParameterNames(SummaryParameters.DepositLevel) = Constants.UserDepositBean.f_DepositLevel
        mstrSummaryParameterNames(SummaryParameters.Category) = Constants.UserDepositBean.f_Category
        mstrSummaryParameterNames(SummaryParameters.Intraday) = Constants.SearchConstants.PARAMINTRADAY
        mstrSummaryParameterNames(SummaryParameters.MTMPFilterType) = "MTMPFILTERTYPE"
        mstrSummaryParameterNames(SummaryParameters.MTMPFilterValue) = "MTMPFILTERVALUE"

        mstrSummaryParameterNames(SummaryParameters.MTMMinRange) = "MTMMinRange"
        mstrSummaryParameterNames(SummaryParameters.MTMMaxRange) = "MTMMaxRange"
        mstrSummaryParameterNames(SummaryParameters.ExcludeBuyOption) = "ExcludeBuyOption"
        ' Only slot 0 of the detail arrays is named; DisplaySummary fills its value.
        mstrDetailParameterNames(0) = Constants.RmsConstants.PARAMTURNOVERSUMMARYKEY

        ctlUSBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        ' Keeps the deposit-level values in step with the back-office picker.
        AddHandler ctlUSBackOfficeId.cboBackofficeSelectedIndexChanged, AddressOf BackOfficeIdChanged
        ' Restricts the M2M% value box to numeric keystrokes plus sign characters.
        AddHandler txtMTMPFilterTypeValue.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign

        ' Item order matches CATEGORY. Selecting All keeps exchange, market and segment disabled,
        ' matching the explicit disabling below.
        cboCategory.Items.Add(New ComboBoxValues("All", CATEGORY.ALL))
        cboCategory.Items.Add(New ComboBoxValues("User", CATEGORY.User))
        cboCategory.Items.Add(New ComboBoxValues("Securities", CATEGORY.Securities))
        cboCategory.Items.Add(New ComboBoxValues("Commodity", CATEGORY.Commodotity))
        cboCategory.SelectedIndex = 0
        cboCategory.Visible = True
        cboDepositLevel.Visible = False
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_MARGIN_SUMMARY
        ctlDetailInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_MARGIN_DETAILS
        txtUSID.Enabled = False
        txtUSID.Visible = False

        ' When IS_USE in the application settings is true, both square-off buttons are hidden. A
        ' missing or unreadable setting is logged and leaves the buttons visible.
        Try
            If (objAppSettingReader.GetValue("IS_USE", GetType(Boolean))) Then
                btnSquareOff.Visible = False
                btnSquareOffAll.Visible = False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while reading IS_USE from MarginSummary " & ex.Message)
        End Try

        ' FetchDataFromServer sends disabled combos as empty strings, so the first find does not
        ' filter by exchange, market or segment.
        cboExchange.Enabled = False
        cboMarket.Enabled = False
        cboSegment.Enabled = False

        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)
        ShowDockableMsgPnl(Me, pnlSearch, "Margin Summary", 3, SplitContainer1, dockmanger)
        ctlInheritedList.Height = Me.Height

        ' Runs the range toggle once to set the enabled state of the range and filter-type inputs
        ' and to clear their text.
        chkrange_CheckedChanged(Nothing, Nothing)
        ' Each timer tick repeats the synchronous fetch every 300000 ms, which is five minutes.
        ' The timer starts disabled unless auto refresh was already turned on by this point.
        AddHandler tmrRefresh.Tick, AddressOf RefreshMargineSummary
        tmrRefresh.Interval = 300000
        If mblnAutoRefresh Then
            tmrRefresh.Enabled = True
        Else
            tmrRefresh.Enabled = False
        End If
        mblnIsLoaded = True
    End Sub

    ''' <summary>
    ''' For users who are not administrators, preloads the back-office picker with the given id and
    ''' runs a synchronous fetch. Administrators get no fetch here.
    ''' </summary>
    Public Sub OpenMarginSummary(ByVal pstrBackOfficeID As String)
        If (gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR) Then
            ctlUSBackOfficeId.SetTxtBackOfficeId = pstrBackOfficeID
            FetchDataFromServer(ctlUSBackOfficeId.SubUserBackOfficeId, True)
        End If
    End Sub
    ''' <summary>
    ''' Removes this form from the popup collection by name and stops the timer so that no tick
    ''' fires after closing.
    ''' </summary>
    Private Sub frmAdminMarginSummary_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        gfrmPopupWinColl.Remove(Me.Name)
        tmrRefresh.Enabled = False
        mblnDockpnlstate = False

    End Sub
    ''' <summary>
    ''' Copies the picker's login id and back-office id into the LoginId and BackOfficeId slots of
    ''' the deposit-level values.
    ''' </summary>
    Private Sub BackOfficeIdChanged()
        mstrDepositLevelParameterValues(1) = ctlUSBackOfficeId.SubUserLoginId
        mstrDepositLevelParameterValues(2) = ctlUSBackOfficeId.SubUserBackOfficeId
    End Sub

    ''' <summary>
    ''' Exchange, market and segment apply only to Securities and Commodity. For User and All they
    ''' are disabled, which also makes FetchDataFromServer send empty strings for them.
    ''' </summary>
    Private Sub cboCategory_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedValueChanged
        If cboCategory.SelectedItem.id = CATEGORY.User OrElse cboCategory.SelectedItem.id = CATEGORY.ALL Then
            cboExchange.Enabled = False
            cboMarket.Enabled = False
            cboSegment.Enabled = False
        Else
            cboExchange.Enabled = True
            cboMarket.Enabled = True
            cboSegment.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Repopulates the dependent market and segment lists for the new exchange.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)

    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

    ''' <summary>
    ''' Validates the active M2M% filter before fetching. In range mode both bounds must be numeric
    ''' and the minimum must be below the maximum, so min 5 with max 5 is rejected. Otherwise a
    ''' value is required only when the filter type is not All.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        If chkrange.Checked Then
            If Not (IsNumeric(txtMinRange.Text)) Then
                MessageBox_Show(Me, "Please enter numeric value", gstrMyTitle, Me.Text, MessageBoxIcon.Asterisk)
                txtMinRange.Focus()
                Exit Sub
            End If
            If Not (IsNumeric(txtMaxRange.Text)) Then
                MessageBox_Show(Me, "Please enter numeric value", gstrMyTitle, Me.Text, MessageBoxIcon.Asterisk)
                txtMaxRange.Focus()
                Exit Sub
            End If
            If CDbl(txtMinRange.Text) >= CDbl(txtMaxRange.Text) Then
                MessageBox_Show(Me, "From value must be greater than To Value.", gstrMyTitle, Me.Text, MessageBoxIcon.Asterisk)
                txtMaxRange.Focus()
                Exit Sub
            End If
        Else
            If Not (cboMTMPFilterType.SelectedItem.Trim.ToUpper = "ALL") Then
                If Not (IsNumeric(txtMTMPFilterTypeValue.Text)) Then
                    MessageBox_Show(Me, "Please enter numeric value", gstrMyTitle, Me.Text, MessageBoxIcon.Asterisk)
                    txtMTMPFilterTypeValue.Focus()
                    Exit Sub
                End If
            End If

        End If
        ' Passes the picker's back-office id as the login id; True selects the synchronous path
        ' that rebuilds the grid.
        FetchDataFromServer(ctlUSBackOfficeId.SubUserBackOfficeId, True)
    End Sub

    ''' <summary>
    ''' Cancels orders for the checked users after confirmation. The Tag set below tells
    ''' SelectedNodes to join the checked rows' User Id cells rather than every row.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim strMessageArr() As String
        Dim strMessage As String
        Dim strParameterNames(5) As String
        Dim strParameterValues(5) As String
        Me.Cursor = Cursors.WaitCursor
        If ctlInheritedList.CheckedObjects.Count = 0 Then
            CommonDialog.MyMessage.Show("Select Order to Cancel", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' A blank first column in the first checked row is treated as an empty list.
        If ctlInheritedList.GetItemAt(ctlInheritedList.CheckedIndices(0), 0) = "" Then
            CommonDialog.MyMessage.Show("There is no Order to Cancel", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If CommonDialog.MyMessage.Show("Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Information) <> CommonDialog.CustomDialogResults.Yes Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Must be set before SelectedNodes runs; SelectedNodes clears it again.
        btnCancel.Tag = "CANCEL".ToUpper

        strParameterNames(0) = Constants.SearchConstants.PARAMUSERID
        strParameterValues(0) = SelectedNodes()

        ' Buttons are disabled during the request and re-enabled afterwards whether it succeeds,
        ' fails or throws. The reply is pipe-separated, with a status flag in field 0 and a
        ' message in field 1.
        Try
            EnabledDisable(False)
            strMessage = GetDataFromServer(Constants.Orders.SERVLET_NAME_ADMINDELETE_ORDER, strParameterNames, strParameterValues, False, Nothing, False, "")
            strMessageArr = strMessage.Split("|"c)

            ' Only a reply that is not a success is reported; success is silent and the grid is
            ' not refreshed here.
            If Not (strMessageArr(0) = Constants.General.SUCCESS_FLAG) Then
                CommonDialog.MyMessage.Show(strMessageArr(1).ToString(), gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Error)
            End If
        Catch ex As Exception
            Logger.WriteLog("frmAdminMarginSummary btnCancel_Click Exception" + ex.Message)
        End Try
        EnabledDisable(True)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Cancels orders for every user in the grid; the CANCELALL tag makes SelectedNodes join the
    ''' first-column text of all rows.
    ''' </summary>
    Private Sub btnCancelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelAll.Click
        Dim strMessage As String
        Dim strMessageArr() As String
        Dim strParameterNames(5) As String
        Dim strParameterValues(5) As String

        ' A blank first cell in row 0 means the grid holds no data.
        If ctlInheritedList.GetItemAt(0, 0) = "" Then
            CommonDialog.MyMessage.Show("There is no Order to Cancel", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If

        If CommonDialog.MyMessage.Show("Are you Sure you want to Cancel All Orders?", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Information) <> CommonDialog.CustomDialogResults.Yes Then
            Exit Sub
        End If

        btnCancelAll.Tag = "CANCELALL".ToUpper

        strParameterNames(0) = Constants.SearchConstants.PARAMUSERID
        strParameterValues(0) = SelectedNodes()
        Try
            Me.Cursor = Cursors.Default
            EnabledDisable(False)

            strMessage = GetDataFromServer(Constants.Orders.SERVLET_NAME_ADMINDELETE_ORDER, strParameterNames, strParameterValues, False, Nothing, False, "")
            strMessageArr = strMessage.Split("|"c)

            If Not (strMessageArr(0) = Constants.General.SUCCESS_FLAG) Then
                CommonDialog.MyMessage.Show(strMessageArr(1).ToString(), gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Error)
            End If

        Catch ex As Exception
            Logger.WriteLog("frmAdminMarginSummary btnCancelAll_Click Exception " + ex.Message)
        End Try

        EnabledDisable(True)
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Squares off at market price for the checked users. For each checked row, every column headed
    ''' User Id is read, and the names are joined with commas into the user id parameter.
    ''' </summary>
    Private Sub btnSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
        Dim strMessage As String
        Dim strMessageArr() As String
        Dim j, i As Integer
        Dim strTempArr(), strTempArr1() As String
        Dim b As Byte = 0
        Dim lngIndex As Integer = 0
        Dim strSelectedusers As String = ""
        ' Declared with upper bound Count, so it has one more slot than there are checked rows;
        ' the join below stops before that spare slot.
        Dim arrTempName(ctlInheritedList.CheckedObjects.Count) As String
        If Not ctlInheritedList.GetItemAt(0, 0) = "" Then
            If ctlInheritedList.CheckedObjects.Count = 0 Then
                CommonDialog.MyMessage.Show("Please select orders to Squareoff", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            End If
        Else
            CommonDialog.MyMessage.Show("There is no order to Squareoff", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If

        Try
            EnabledDisable(False)
            Me.Cursor = Cursors.WaitCursor
            ' Only slot 0 of these name/value arrays is filled; the remaining slots stay Nothing.
            ReDim strTempArr(ctlInheritedList.CheckedObjects.Count * 6 + 3)
            ReDim strTempArr1(ctlInheritedList.CheckedObjects.Count * 6 + 3)
            lngIndex = 0
            strTempArr(0) = Constants.SearchConstants.PARAMUSERID
            strTempArr1(0) = ""
            If CommonDialog.MyMessage.Show("Are you sure you want to SquareOff at Market Price ", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question) = CommonDialog.CustomDialogResults.Yes Then
                For j = 0 To ctlInheritedList.CheckedObjects.Count - 1
                    With ctlInheritedList
                        For b = 0 To .Columns.Count - 1
                            If (.Columns(b).Text = "User Id") Then
                                arrTempName(lngIndex) = ctlInheritedList.GetItemAt(ctlInheritedList.CheckedIndices(j), b)
                                lngIndex = lngIndex + 1
                            End If
                        Next
                    End With
                Next
                ' Joins slots 0 to Length - 2. With 3 checked rows the array has 4 slots, the loop
                ' runs for i = 1 and 2, and the result is the three ids separated by two commas.
                strSelectedusers = arrTempName(0)
                For i = 1 To arrTempName.GetLength(0) - 2
                    strSelectedusers = strSelectedusers + "," + arrTempName(i)
                Next
                strTempArr1(0) = strSelectedusers
                strMessage = GetDataFromServer(Constants.Orders.SERVLET_NAME_ADMINSQUAREOFF_ORDER, strTempArr, strTempArr1, False, Nothing, False, "")
                strMessageArr = strMessage.Split("|"c)
                ' A reply whose status field is "1" has its message shown as information.
                If strMessageArr(0) = "1" Then
                    CommonDialog.MyMessage.Show(strMessageArr(1).ToString(), gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Information)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("frmAdminMarginSummary btnCancelAll_Click Exception " + ex.Message)
        End Try
        EnabledDisable(True)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Squares off at market price for every row, using each row's first-column text as the user
    ''' id.
    ''' </summary>
    Private Sub btnSquareOffAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOffAll.Click
        Dim strMessage As String
        Dim strMessageArr() As String
        Dim i, j As Integer
        Dim b As Byte = 0
        Dim strTempArr(), strTempArr1() As String
        ' Upper bound Items.Count gives one spare slot, which the join loop skips as in
        ' btnSquareOff_Click.
        Dim arrTempName(ctlInheritedList.Items.Count) As String
        Dim strSelectedusers As String = ""
        If (ctlInheritedList.GetItemAt(0, 0) = "") Then
            CommonDialog.MyMessage.Show("There is no order to SquareoffAll", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        Try
            EnabledDisable(False)
            Me.Cursor = Cursors.WaitCursor
            ReDim strTempArr(ctlInheritedList.Items.Count * 6 + 3)
            ReDim strTempArr1(ctlInheritedList.Items.Count * 6 + 3)
            strTempArr(0) = Constants.SearchConstants.PARAMUSERID
            i = 0
            If CommonDialog.MyMessage.Show("Are you sure you want to SquareOffAll at Market Price ", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question) = CommonDialog.CustomDialogResults.Yes Then
                For j = 0 To ctlInheritedList.Items.Count - 1
                    arrTempName(i) = ctlInheritedList.Items(j).Text
                    i = i + 1
                Next
                strSelectedusers = arrTempName(0)
                For i = 1 To arrTempName.GetLength(0) - 2
                    strSelectedusers = strSelectedusers + "," + arrTempName(i)
                Next
                strTempArr1(0) = strSelectedusers
                strMessage = GetDataFromServer(Constants.Orders.SERVLET_NAME_ADMINSQUAREOFF_ORDER, strTempArr, strTempArr1, False, Nothing, False, "")
                strMessageArr = strMessage.Split("|"c)
                ' Here the message for status "1" is shown with the error icon.
                If (strMessageArr(0) = "1") Then
                    CommonDialog.MyMessage.Show(strMessageArr(1).ToString(), gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Error)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("frmAdminMarginSummary btnSquareOffAll_Click Exception " + ex.Message)
        End Try
        EnabledDisable(True)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

#Region " Methods "

    ''' <summary>
    ''' Toggles all five action buttons together. Callers disable them before a server call and
    ''' re-enable them afterwards to block overlapping requests.
    ''' </summary>
    Private Sub EnabledDisable(ByVal pblnEnabled As Boolean)
        btnCancel.Enabled = pblnEnabled
        btnCancelAll.Enabled = pblnEnabled
        btnFind.Enabled = pblnEnabled
        btnSquareOff.Enabled = pblnEnabled
        btnSquareOffAll.Enabled = pblnEnabled
    End Sub

    ''' <summary>
    ''' Builds the comma-separated user list for the cancel requests, choosing its source from the
    ''' button tags. CANCEL joins the User Id column of the checked rows, and CANCELALL joins the
    ''' first-column text of every row. Both branches clear both tags before returning.
    ''' </summary>
    Private Function SelectedNodes() As String
        Dim i, j, k As Integer
        Dim strTempArr(), strTempArr1() As String
        ' Each array has one more slot than the rows it holds, and each join loop stops at Length
        ' - 2, so the spare slot is left out.
        ReDim strTempArr(ctlInheritedList.CheckedObjects.Count)
        ReDim strTempArr1(ctlInheritedList.Items.Count)

        i = 0
        Dim strSelectedusers As String = ""

        If (btnCancel.Tag IsNot Nothing AndAlso btnCancel.Tag.ToUpper = "CANCEL".ToUpper) Then
            If ctlInheritedList.CheckedObjects.Count = 0 Then
                Return ""
            End If

            Dim lngIndex As Integer = 0

            For j = 0 To ctlInheritedList.CheckedObjects.Count - 1
                Dim b As Byte
                With ctlInheritedList
                    For b = 0 To .Columns.Count - 1
                        If (.Columns(b).Text = "User Id") Then
                            strTempArr(lngIndex) = ctlInheritedList.GetItemAt(ctlInheritedList.CheckedIndices(j), b)
                            lngIndex = lngIndex + 1
                        End If
                    Next
                End With
            Next
            strSelectedusers = strTempArr(0)
            For i = 1 To strTempArr.GetLength(0) - 2
                strSelectedusers += "," + strTempArr(i)
            Next

            btnCancel.Tag = ""
            btnCancelAll.Tag = ""
            Return strSelectedusers

        ElseIf btnCancelAll.Tag.ToUpper = "CANCELALL".ToUpper Then
            j = 0
            For i = 0 To ctlInheritedList.Items.Count - 1
                strTempArr1(j) = ctlInheritedList.Items(i).Text
                j = j + 1
            Next
            i = 0
            strSelectedusers = strTempArr1(0)
            For k = 1 To strTempArr1.GetLength(0) - 2
                strSelectedusers += "," + strTempArr1(k)
            Next
            btnCancel.Tag = ""
            btnCancelAll.Tag = ""
            Return strSelectedusers

        End If
        Return ""

    End Function

    ''' <summary>
    ''' Maps a logical value name to a grid column through the key map and returns that column's
    ''' value in the selected row. An empty name, a missing key map, an unknown name or the KEY name
    ''' all return Nothing. An exception is logged and also returns Nothing.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim objResult As Object = Nothing
        Dim strColumnName As String = ""
        Dim lblnIsDefault As Boolean = False

        Try
            If Not (pstrName Is Nothing OrElse pstrName.Trim.Length <= 0) Then
                If Not (gobjKeyMapController Is Nothing) Then
                    Dim objFormColumnMap As KeyMaps.FormColumnMap
                    objFormColumnMap = MyBase.GetValue(pstrName, "")
                    If Not (objFormColumnMap Is Nothing) Then
                        strColumnName = objFormColumnMap.ActualColumnName
                        lblnIsDefault = True
                    End If
                End If
                If lblnIsDefault Then
                    Select Case pstrName.Trim.ToUpper
                        Case KeyMaps.KeyMapConstants.KEY
                        Case Else
                            objResult = ctlInheritedList.GetSelectedValue(strColumnName)
                    End Select
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmAdminMarginSummary.GetValue : " & ex.Message)
        End Try
        Return objResult
    End Function

    ''' <summary>
    ''' Finishing a column resize or move triggers a fresh find, so the grid is reloaded with the
    ''' new layout.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind_Click(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' The flag is set only around the call; the deposit form itself opens later, from the reply
    ''' callback.
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        UserDepFlag = True
        OpenUserDetail()
        UserDepFlag = False

    End Sub

    ''' <summary>
    ''' Requests details for the selected summary row, using its first-column text as the turnover
    ''' summary key. A non-zero status in the reply shows its message. Otherwise the summary grid
    ''' shrinks to 200 pixels and the detail grid is filled and shown.
    ''' </summary>
    Private Sub DisplaySummary()
        Me.Cursor = Cursors.WaitCursor
        If ctlInheritedList.SelectedIndices.Count <> 0 Then
            mstrDetailParameterValues(0) = ctlInheritedList.GetItemAt(ctlInheritedList.SelectedIndices(0), 0)
            Dim objRecordHelper As RecordSplitter.RecordHelper
            Dim strResponse As String
            Try
                strResponse = GetDataFromServer(Constants.RmsConstants.URL_MARGIN_DETAILS, mstrDetailParameterNames, mstrDetailParameterValues, False, Nothing, False, "")
                objRecordHelper = New RecordSplitter.RecordHelper(strResponse)
                If Convert.ToInt16(objRecordHelper.getField(0, 0)) <> 0 Then
                    Me.Cursor = Cursors.Default
                    CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Information)
                    Exit Sub
                Else
                    ctlInheritedList.Height = 200
                    ctlDetailInheritedList.SetMessage(objRecordHelper)
                    ctlDetailInheritedList.Visible = True
                End If
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Error)
                Exit Sub
            End Try
        Else
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show("Please select the summary row for which details is required.", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Error)
            Exit Sub

        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Allowed for administrators, for the login equal to gstrExchLimitMemType joined with
    ''' gstrExchLimitTrdCd, and for normal users who have sub-users; anyone else returns silently.
    ''' The request carries the selected row's ID column, and its reply goes to RefreshUserDeposit.
    ''' </summary>
    Private Sub OpenUserDetail()
        Try
            If Not (gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse gobjUtilityLoginDetails.UserLoginId = gstrExchLimitMemType & gstrExchLimitTrdCd) Then
                If Not (gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_NORMAL AndAlso gobjUtilityLoginDetails.HasSubUsers) Then
                    Exit Sub
                End If
            End If
            Dim strParameterNames(2) As String
            Dim strParameterValues(2) As String
            If UserDepFlag = True Then
                strParameterNames(0) = Constants.UserDepositBean.f_Id
                strParameterValues(0) = ctlInheritedList.GetSelectedValue("ID")
                GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_PREEDIT, strParameterNames, strParameterValues, False, mobjUserDepositDelegate, False, "")
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while opening userdetail : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Callback for the pre-edit request. Off the UI thread it re-posts itself with BeginInvoke and
    ''' polls every 5 ms until the UI call finishes, so the calling thread blocks until the form
    ''' work is done.
    ''' </summary>
    Private Sub RefreshUserDeposit(ByVal pstrResult As String)

        If InvokeRequired Then
            Dim objIAsyncResult As IAsyncResult = BeginInvoke(mobjUserDepositDelegate, New Object() {pstrResult})
            While Not (objIAsyncResult.IsCompleted)
                Thread.Sleep(5)
            End While
            EndInvoke(objIAsyncResult)
        Else
            SyncLock Me
                Try

                    Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrResult)
                    Dim strMode As String
                    ' On success, opens the deposit form modally for the selected row, passing its
                    ' ID and User columns, and disposes the form once it is closed.
                    If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                        strMode = ctlInheritedList.GetSelectedValue("ID")
                        If strMode.Trim.Length = 0 Then
                            strMode = Constants.General.ADD_MODE
                        End If
                        Dim objfrmUserDeposit As New frmUserDeposit
                        objfrmUserDeposit.BackOfficeId = Constants.UserDepositBean.f_Id
                        objfrmUserDeposit.Id = ctlInheritedList.GetSelectedValue("ID")
                        objfrmUserDeposit.BackOfficeIdVal = ctlInheritedList.GetSelectedValue("User")
                        objfrmUserDeposit.ShowDialog()
                        objfrmUserDeposit.Dispose()
                    End If
                Catch ex As Exception
                    Logger.WriteLog("frmAdminMarginSummary RefreshBook Exception" + ex.Message)
                End Try
            End SyncLock

        End If
    End Sub

    ''' <summary>
    ''' Turning auto refresh on runs the Find handler at once, which also snapshots the filters for
    ''' checkForFilter, and then starts the five-minute timer. Turning it off stops the timer.
    ''' </summary>
    Private Sub chkAutoRefresh_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoRefresh.CheckedChanged
        mblnAutoRefresh = chkAutoRefresh.Checked
        If mblnAutoRefresh Then
            btnFind_Click(Nothing, Nothing)
            tmrRefresh.Enabled = True
        Else
            tmrRefresh.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Entry point for trade notifications; nothing happens before the form has loaded or while
    ''' auto refresh is off. Trades that match the filter snapshot are collected per owner and
    ''' fetched in one batch two seconds after the first of them, so a burst of trades causes few
    ''' requests.
    ''' </summary>
    Public Sub AutoRefresh(ByVal pobjTradeRecordHelper As RecordSplitter.RecordHelper)
        If mblnIsLoaded Then
            Try
                Dim strOrderOwner As String
                ' Field 32 names the order owner; for OWN, BROKER or PRO the client is taken from
                ' field 17 instead.
                If (pobjTradeRecordHelper.getField(0, 32).Trim.ToUpper = "OWN" OrElse pobjTradeRecordHelper.getField(0, 32).Trim.ToUpper = "BROKER" OrElse pobjTradeRecordHelper.getField(0, 32).Trim.ToUpper = "PRO") Then
                    strOrderOwner = pobjTradeRecordHelper.getField(0, 17).Trim.ToUpper
                Else
                    strOrderOwner = pobjTradeRecordHelper.getField(0, 32).Trim.ToUpper
                End If
                ' checkForFilter receives the owner so that the back-office filter is compared
                ' with the client rather than the raw field.
                If mblnAutoRefresh AndAlso checkForFilter(pobjTradeRecordHelper, strOrderOwner) Then
                    SyncLock mobjCacheLock
                    ' The first qualifying trade after a flush creates the list and a one-shot
                    ' timer, due in 2000 ms with period 0 so it fires once. Later trades within
                    ' that window only add to the list.
                    If mobjLoadOptimizer Is Nothing Then
                        ' Initialize the list object and the load optimizer object.
                        mobjCachedTradeClients = New List(Of String)
                        mobjLoadOptimizer = New System.Threading.Timer(AddressOf MarginSummaryLoadOptimizer, Nothing, 2000, 0)

                    End If
                    Try
                        ' Each owner is stored once, so repeated trades for one client produce a
                        ' single fetch.
                        If Not mobjCachedTradeClients.Contains(strOrderOwner) Then
                            mobjCachedTradeClients.Add(strOrderOwner)
                        End If

                    Catch ex As NullReferenceException
                    End Try
                    End SyncLock
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in frmAdminMarginSummary AutoRefresh . " + ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Timer callback, run on a thread-pool thread. For A, B then A the list is {A, B} and two
    ''' fetches go out; for A, B and C a single fetch with an empty login id covers them. Clearing
    ''' both fields afterwards lets the next trade start a new window.
    ''' </summary>
    Private Sub MarginSummaryLoadOptimizer(ByVal state As Object)
        Try
            SyncLock mobjCacheLock
            If mobjCachedTradeClients IsNot Nothing Then
                ' With more than two cached clients all users are refreshed
                ' with a single request.
                If (mobjCachedTradeClients.Count > 2) Then
                    FetchDataFromServer("", False)
                Else
                    For i As Integer = 0 To mobjCachedTradeClients.Count - 1
                        FetchDataFromServer(mobjCachedTradeClients.Item(i), False)
                    Next
                End If
                mobjCachedTradeClients = Nothing
            End If
            mobjLoadOptimizer = Nothing
            End SyncLock
        Catch ex As Exception
            Logger.WriteLog("Error in MarginSummaryLoadOptimizer . " + ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Fills the summary values from the current controls and sends the request. Calls from other
    ''' threads are re-posted to the UI thread with BeginInvoke and return at once, because the
    ''' controls must be read there.
    ''' </summary>
    Private Sub FetchDataFromServer(ByVal pstrLoginId As String, ByVal pblnCalled_Synchronously As Boolean)

        If InvokeRequired Then
            If mobjRefreshDelegate Is Nothing Then
                mobjRefreshDelegate = New RefreshDelegate(AddressOf FetchDataFromServer)
            End If
            ' Each marshalled call is given its own argument array.
            BeginInvoke(mobjRefreshDelegate, New Object() {pstrLoginId, pblnCalled_Synchronously})
        Else
            Try

                ' The same id goes into both the LoginId and BackOfficeId slots; the batch path
                ' for many clients passes an empty id.
                mstrSummaryParameterValues(SummaryParameters.LoginId) = pstrLoginId
                mstrSummaryParameterValues(SummaryParameters.BackOfficeId) = pstrLoginId

                If cboExchange.Enabled Then
                    mstrSummaryParameterValues(SummaryParameters.Exchange) = gobjUtilityEMS.GetExchangeId(cboExchange)
                Else
                    mstrSummaryParameterValues(SummaryParameters.Exchange) = ""
                End If
                If cboMarket.Enabled Then
                    mstrSummaryParameterValues(SummaryParameters.Market) = gobjUtilityEMS.GetMarketId(cboMarket)
                Else
                    mstrSummaryParameterValues(SummaryParameters.Market) = ""
                End If
                If cboSegment.Enabled Then
                    mstrSummaryParameterValues(SummaryParameters.Segment) = gobjUtilityEMS.GetSegmentId(cboSegment)
                Else
                    mstrSummaryParameterValues(SummaryParameters.Segment) = ""
                End If

                ' The category is sent as the CATEGORY value of the selected item, for example -1
                ' for All.
                mstrSummaryParameterValues(SummaryParameters.Category) = Convert.ToInt16(cboCategory.SelectedItem.id)

                If chkIntraday.Checked Then
                    mstrSummaryParameterValues(SummaryParameters.Intraday) = "YES"
                Else
                    mstrSummaryParameterValues(SummaryParameters.Intraday) = "NO"
                End If
                If chkbuyoption.Checked = True Then
                    mstrSummaryParameterValues(SummaryParameters.ExcludeBuyOption) = "Y"
                Else
                    mstrSummaryParameterValues(SummaryParameters.ExcludeBuyOption) = "N"
                End If


                'M2M% Range filter
                If (chkrange.Checked = True) Then
                    ' Range mode neutralises the comparison filter with type 0 and value 0 and
                    ' sends the typed bounds as they are.
                    mstrSummaryParameterValues(SummaryParameters.MTMPFilterType) = CStr(0)
                    mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = "0"
                    mstrSummaryParameterValues(SummaryParameters.MTMMinRange) = txtMinRange.Text
                    mstrSummaryParameterValues(SummaryParameters.MTMMaxRange) = txtMaxRange.Text

                Else
                    mstrSummaryParameterValues(SummaryParameters.MTMMinRange) = ""
                    mstrSummaryParameterValues(SummaryParameters.MTMMaxRange) = ""

                    ' Filter type codes are 0 for blank or All, 1 for <= and 2 for >=. An empty
                    ' value box sends "0", so >= with no text sends type 2 and value 0.
                    If (cboMTMPFilterType.SelectedItem.Trim.Length = 0 OrElse cboMTMPFilterType.SelectedItem.Trim.ToUpper = "ALL") Then
                        mstrSummaryParameterValues(SummaryParameters.MTMPFilterType) = CStr(0)
                        mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = "0"

                    Else
                        If (cboMTMPFilterType.SelectedItem.ToUpper = "<=".ToUpper) Then
                            mstrSummaryParameterValues(SummaryParameters.MTMPFilterType) = CStr(1)
                            If (txtMTMPFilterTypeValue.Text.Trim.Length = 0) Then
                                mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = "0"
                            Else
                                mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = txtMTMPFilterTypeValue.Text
                            End If
                        ElseIf (cboMTMPFilterType.SelectedItem.ToUpper = ">=".ToUpper) Then
                            mstrSummaryParameterValues(SummaryParameters.MTMPFilterType) = CStr(2)
                            If (txtMTMPFilterTypeValue.Text.Trim.Length = 0) Then
                                mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = "0"
                            Else
                                mstrSummaryParameterValues(SummaryParameters.MTMPFilterValue) = txtMTMPFilterTypeValue.Text
                            End If
                        End If
                    End If
                End If

                ' The synchronous path snapshots the filters, disables the buttons and sends a
                ' request whose reply goes to RefreshBook, which rebuilds the grid.
                If (pblnCalled_Synchronously) Then
                    Try
                        Me.Cursor = Cursors.WaitCursor
                        SetFilters()
                        btnFind.Focus()
                        EnabledDisable(False)
                        If gblnIsInterOp Then
                            GetDataFromServer(Constants.RmsConstants.URL_MARGIN_SUMMARY_INTEROP, mstrSummaryParameterNames, mstrSummaryParameterValues, False, mobjDelegate, False, "")
                        Else
                            GetDataFromServer(Constants.RmsConstants.URL_MARGIN_SUMMARY, mstrSummaryParameterNames, mstrSummaryParameterValues, False, mobjDelegate, False, "")
                        End If
                    Catch ex As Exception
                        Logger.WriteLog("Error while Synchronouslly fetching data in AdminMarginSummary." & ex.Message)
                    End Try
                    EnabledDisable(True)
                    Me.Cursor = Cursors.Default
                Else
                    ' Use a different delegate to associate a different callback for
                    ' asynchronous callers. This different callback is used to handle
                    ' only updates to avoid re-sorting and re-find and 'Display' operation.
                    If mobjAutoRefreshDelegate Is Nothing Then
                        mobjAutoRefreshDelegate = New HTTPHelper.ResponseReturned(AddressOf HandleAsynchronousResponse)
                    End If
                    If gblnIsInterOp Then
                        GetDataFromServer(Constants.RmsConstants.URL_MARGIN_SUMMARY_INTEROP, mstrSummaryParameterNames, mstrSummaryParameterValues, False, mobjAutoRefreshDelegate, False, "")
                    Else
                        If GetDataFromServer(Constants.RmsConstants.URL_MARGIN_SUMMARY, mstrSummaryParameterNames, mstrSummaryParameterValues, False, mobjAutoRefreshDelegate, False, "") Then

                        End If
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in FetchDataFromServer in AdminMarginSummary. " & ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Replaces the grid with a full reply. Off the UI thread it re-posts itself and polls every 5
    ''' ms until done. The error message is shown only when the status is non-zero and the reply has
    ''' fewer than 5 records; otherwise the grid is cleared, refilled, and its first row selected
    ''' and focused.
    ''' </summary>
    Private Sub RefreshBook(ByVal pstrResult As String)
        If InvokeRequired Then
            Dim objIAsyncResult As IAsyncResult = BeginInvoke(mobjDelegate, New Object() {pstrResult})
            While Not (objIAsyncResult.IsCompleted)
                Thread.Sleep(5)
            End While
            EndInvoke(objIAsyncResult)
        Else
            SyncLock Me
                Try

                    ' Question marks in the reply become 0 before parsing.
                    pstrResult = pstrResult.Replace("?", "0")
                    Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrResult)
                    If Convert.ToInt16(objRecordHelper.getField(0, 0)) <> 0 And objRecordHelper.records.Length < 5 Then
                        CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Information)
                        Exit Sub
                    Else
                        ctlInheritedList.Clear()
                        ctlInheritedList.SetMessage(objRecordHelper)
                        If ctlInheritedList.Items.Count > 0 Then
                            ctlInheritedList.Items(0).Selected = True
                            ctlInheritedList.Items(0).Focused = True
                        End If
                    End If

                Catch ex As Exception
                    Logger.WriteLog("frmAdminMarginSummary RefreshBook Exception" + ex.Message)
                End Try
            End SyncLock

        End If
    End Sub

    ''' <summary>
    ''' Updates rows already in the grid in place instead of rebuilding it. A reply is used only
    ''' when its status is success and it has more than four records. Data rows start at record 5,
    ''' and a failure status is logged, not shown.
    ''' </summary>
    Public Sub HandleAsynchronousResponse(ByVal pstrResult As String)
        ' This method is called from a worker thread, so it re-enters on the UI thread.
        If InvokeRequired Then
            BeginInvoke(New HTTPHelper.ResponseReturned(AddressOf HandleAsynchronousResponse), New Object() {pstrResult})
            Exit Sub
        End If
        SyncLock Me
            If Not String.IsNullOrWhiteSpace(pstrResult) Then
                Dim intRisk As Integer = -1
                Dim intExchange As Integer = -1
                Dim intMarket As Integer = -1
                Dim intChannel As Integer = -1
                Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrResult)
                If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    If objRecordHelper.getRecords.Length > 4 Then
                        ' Drawing and layout are suspended for the batch and resumed after the
                        ' Try, so an exception during matching still restores them.
                        ctlInheritedList.BeginUpdate()
                        ctlInheritedList.SuspendLayout()
                        Try
                            intRisk = ctlInheritedList.GetColumnIndex("Key")
                            intExchange = ctlInheritedList.GetColumnIndex("Exchange")
                            intMarket = ctlInheritedList.GetColumnIndex("Market")
                            ' Candidate rows are found for each returned row by its own Key.
                            ' That row is then matched against those rows by Exchange
                            ' and Market.
                            ' Field 2 of the header holds the row count. A count of 0 skips the
                            ' loop.
                            For i As Integer = 0 To CInt(objRecordHelper.getField(0, 2) - 1)
                                ' Searches the Key column from row 0 for rows whose key matches
                                ' this record. Because several rows can be returned, the Exchange
                                ' and Market test below narrows them.
                                Dim arrintExistingIndex() As Integer = ctlInheritedList.FindTextMatchsInRange(objRecordHelper.getFieldByName(5 + i, "Key", 1), 0, intRisk, False)
                                For j As Integer = 0 To arrintExistingIndex.Length - 1
                                    If objRecordHelper.getFieldByName(5 + i, "Exchange", 1).Trim.ToUpper = ctlInheritedList.GetItemAt(arrintExistingIndex(j), intExchange).Trim.ToUpper _
                                        AndAlso objRecordHelper.getFieldByName(5 + i, "Market", 1).Trim.ToUpper = ctlInheritedList.GetItemAt(arrintExistingIndex(j), intMarket).Trim.ToUpper Then
                                        ' Each matching row receives the record's values, is
                                        ' redrawn and becomes the focused selection, so after a
                                        ' batch the last matched row is selected.
                                        ctlInheritedList.SetModifiedValueToRecord(objRecordHelper, arrintExistingIndex(j), 5 + i)
                                        ctlInheritedList.RefreshRow(arrintExistingIndex(j))
                                        ctlInheritedList.SetFocusNSelection(arrintExistingIndex(j), True)
                                    End If
                                Next

                            Next

                        Catch ex As Exception
                            Logger.WriteLog("Error HandleAsynchronousResponse  :" & ex.Message)
                        End Try
                        ctlInheritedList.ResumeLayout()
                        ctlInheritedList.EndUpdate()
                    End If
                Else
                    Logger.WriteLog("Error in Asynchronously Refreshing" & objRecordHelper.getField(0, 1))
                End If
            End If
        End SyncLock
    End Sub
    ''' <summary>
    ''' Copies the current filter choices into mstrFilterParam for checkForFilter. Exchange,
    ''' segment, market and category are stored as their displayed text, along with the back-office
    ''' id from the picker.
    ''' </summary>
    Private Sub SetFilters()
        mstrFilterParam(0) = cboExchange.Text
        mstrFilterParam(1) = ctlUSBackOfficeId.SubUserBackOfficeId
        mstrFilterParam(2) = cboCategory.Text
        mstrFilterParam(3) = chkIntraday.Checked
        mstrFilterParam(5) = cboSegment.Text
        mstrFilterParam(6) = cboMarket.Text

    End Sub

    ''' <summary>
    ''' Returns True only when a trade passes every active filter. A filter counts as absent when
    ''' its snapshot entry is Nothing, empty or All; a present filter that does not match the trade
    ''' flips the result to False. Any exception returns False, so the trade is ignored.
    ''' </summary>
    Private Function checkForFilter(ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrLoginId As String) As Boolean
        Dim blnAllFilterAbsent As Boolean = True
        Dim strMarketID, strSegmentID As String
        Try
            'Checking for ALL option of Exchange
            If Not (mstrFilterParam(0) Is Nothing OrElse mstrFilterParam(0).Length <= 0 OrElse UCase(mstrFilterParam(0)) = "ALL" OrElse pobjRecordHelper.getField(0, 3).Trim.ToUpper = mstrFilterParam(0).Trim.ToUpper) Then
                blnAllFilterAbsent = False
            End If

            ' The back-office filter is compared with the owner worked out in AutoRefresh.
            If Not (mstrFilterParam(1) Is Nothing OrElse mstrFilterParam(1).Trim.Length <= 0 OrElse pstrLoginId.Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper) Then
                blnAllFilterAbsent = False
            End If
            ' The segment id comes from trade field 4, and the market id from that segment plus
            ' field 35.
            strSegmentID = gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim)
            strMarketID = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(strSegmentID, pobjRecordHelper.getField(0, 35).Trim)
            'Checking for ALL option of Segment
            If Not (mstrFilterParam(5) Is Nothing OrElse mstrFilterParam(5).Trim.Length <= 0 OrElse UCase(mstrFilterParam(5)) = "ALL" OrElse pobjRecordHelper.getField(0, 4).Trim.ToUpper = mstrFilterParam(5).Trim.ToUpper) Then
                blnAllFilterAbsent = False
            End If

            'Checking for ALL option of Market
            If Not (mstrFilterParam(6) Is Nothing OrElse mstrFilterParam(6).Trim.Length <= 0 OrElse UCase(mstrFilterParam(6)) = "ALL" OrElse gobjUtilityEMS.GetMarketString(strMarketID).Trim.ToUpper = mstrFilterParam(6).Trim.ToUpper) Then
                blnAllFilterAbsent = False
            End If

            'Checking for commodity in market
            If (Not (mstrFilterParam(2) Is Nothing OrElse mstrFilterParam(2).Trim.Length <= 0) AndAlso strMarketID = Constants.General.MKT_COMMODITIES_VALUE AndAlso _
                        mstrFilterParam(2).Trim <> "All" AndAlso mstrFilterParam(2).Trim <> "User" AndAlso mstrFilterParam(2).Trim <> "Commodity") Then
                ' A trade in the commodity market passes the category filter only for All, User or
                ' Commodity. The next check lets trades in other markets pass only for All, User
                ' or Securities.
                blnAllFilterAbsent = False
            End If

            'Check for Security and User Category
            If (Not (mstrFilterParam(2) Is Nothing OrElse mstrFilterParam(2).Trim.Length <= 0) AndAlso strMarketID <> Constants.General.MKT_COMMODITIES_VALUE AndAlso _
                        mstrFilterParam(2).Trim <> "All" AndAlso mstrFilterParam(2).Trim <> "User" AndAlso mstrFilterParam(2).Trim <> "Securities") Then
                blnAllFilterAbsent = False
            End If
            Return blnAllFilterAbsent

        Catch ex As Exception

        End Try
        Return False
    End Function


    ''' <summary>
    ''' Switches between range mode and comparison mode and clears all three value boxes, so
    ''' toggling discards any typed values.
    ''' </summary>
    Private Sub chkrange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkrange.CheckedChanged
        If chkrange.Checked = True Then
            txtMinRange.Enabled = True
            txtMaxRange.Enabled = True
            cboMTMPFilterType.Enabled = False
            txtMTMPFilterTypeValue.Enabled = False
        Else
            txtMinRange.Enabled = False
            txtMaxRange.Enabled = False
            cboMTMPFilterType.Enabled = True
            txtMTMPFilterTypeValue.Enabled = True
        End If
        txtMaxRange.Text = ""
        txtMinRange.Text = ""
        txtMTMPFilterTypeValue.Text = ""
    End Sub

    ''' <summary>
    ''' Timer tick handler that repeats a synchronous fetch for the picker's back-office id.
    ''' Exceptions are swallowed here and do not leave the handler.
    ''' </summary>
    Private Sub RefreshMargineSummary(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            FetchDataFromServer(ctlUSBackOfficeId.SubUserBackOfficeId, True)

        Catch exp As Exception

        End Try


    End Sub

#End Region


End Class
