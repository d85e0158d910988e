' Shows a searchable list of order and trade activity and keeps it current from two sources. A
' search (the Find button, form load, a column resize or a partial-download event from the main
' window) copies the search control's choices into parallel name/value arrays and sends them to
' the activity-log servlet, with RefreshForm as the reply callback. Live order and trade stream
' records arrive through RunTimeUpdate; they are filtered against the criteria of the last search,
' turned into one row per list column and inserted at the top. The two paths share the form lock
' and the mblnManualRefreshing flag, so a live record is dropped while a full reload is pending.
' Closing the form only hides it, so the instance and its state survive until it is shown again.
Imports System.ComponentModel
Imports System.Threading
Imports Utilities
Imports InheritedList
Imports RecordSplitter
Imports GUI
Imports Infrastructure
Imports Constants
Imports HTTPRequestHelper

Partial Public Class frmListActivityLog
    Implements IBaseForm

    ''' <summary>
    ''' Positions of each search parameter in mstrParameterNames and mstrParameterValues; members
    ''' after Exchange take consecutive values, so inserting a member shifts every later index.
    ''' </summary>
    Public Enum ActivityLog
        Exchange = 0
        Segment
        Symbol
        Market
        Series
        InstrumentType
        OptionType
        User
        Account
        IntraDay
        BuySellIndicator
        Group
        CompanyName
        Aggregate
        UserId
        Users
        ContractToken
        SecurityToken
        RejectedOrders
        ActivityLogTime
        ActivityLogToTime
        StrikePrice
        ordernumber
        SIZE
    End Enum

    ''' <summary>
    ''' Parameter names are filled once in the Load handler and values on every search; the two
    ''' arrays are sent together, so slot i of one pairs with slot i of the other.
    ''' </summary>
    Dim mstrParameterNames(27) As String
    Dim mstrParameterValues(27) As String
    ''' <summary>
    ''' Stays False until the Load handler has filled the name maps and parameter names; RefreshForm
    ''' and RunTimeUpdate do nothing before then.
    ''' </summary>
    Dim mblnLoadCompleted As Boolean
    Private mblnDockpnlstate As Boolean
    ''' <summary>
    ''' Zero-argument signature that lets RefreshActivityLog be posted to the UI thread with
    ''' BeginInvoke.
    ''' </summary>
    Private Delegate Sub RefreshBook()
    ''' <summary>
    ''' Shared signature of ClearList and the list's SetMessage, so either can be built by name with
    ''' Delegate.CreateDelegate and invoked with the parsed reply.
    ''' </summary>
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordHelper)
    ''' <summary>
    ''' Column header (upper-case) to field index in a live trade stream record; filled at load.
    ''' </summary>
    Private mobjTradeNameLocationMap As Hashtable
    ''' <summary>
    ''' Column header (upper-case) to field index in a live order stream record; filled at load.
    ''' </summary>
    Private mobjOrderNameLocationMap As Hashtable
    ''' <summary>
    ''' Snapshot of the search criteria taken at each search, used by checkForFilter and
    ''' checkForFilterTradeBook: 0 exchange, 1 account, 2 symbol, 3 expiry, 4 strike, 5 segment, 6
    ''' market.
    ''' </summary>
    Dim mstrFilterParam(8) As String
    Private mobjLockObject As New Object
    ''' <summary>
    ''' True from the moment a search request is issued until its reply has been applied or the
    ''' request fails; RunTimeUpdate ignores live records while it is set.
    ''' </summary>
    Private mblnManualRefreshing As Boolean

    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessageW")> _
    Private Shared Function SendMessageW(ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function


    ''' <summary>
    ''' The button stays disabled and Label1 stays shown until RefreshForm or a failed request
    ''' restores them; False is passed so the account the user picked is not replaced by the
    ''' back-office prefix.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        btnFind.Enabled = False
        Label1.Visible = True
        FindActivityLog(chkRejOrders.Checked, False)
    End Sub

    ''' <summary>
    ''' When asked, and the back office has a non-blank account prefix, the prefix replaces the
    ''' account chosen in the search control before the request is built.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raised by the main window's partial-download event; BeginInvoke posts the refresh to the
    ''' form's UI thread and returns at once, so the raiser does not wait for the search.
    ''' </summary>
    Private Sub HandleActivityLogRefreshAfterPartialDownload()
        Try
            Dim objSetMSg As New RefreshBook(AddressOf RefreshActivityLog)
            Me.BeginInvoke(objSetMSg)
        Catch ex As Exception
            Logger.WriteLog("Error in HandleActivityLogRefreshAfterPartialDownload " + ex.Message)
            Logger.WriteLog("Error in HandleActivityLogRefreshAfterPartialDownload " + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes without rejected orders, whatever the checkbox shows, and with the default prefix
    ''' behaviour.
    ''' </summary>
    Private Sub RefreshActivityLog()
        Call FindActivityLog(False)
    End Sub

    ''' <summary>
    ''' Fills the filter snapshot and the request values from the search control, then issues the
    ''' request; the reply is handled later by RefreshForm.
    ''' </summary>
    Public Sub FindActivityLog(ByVal pblnShowRejectedOrders As Boolean, Optional ByVal pblnSetPrefix As Boolean = True)


        ' Captured before SetPrefix runs, so the live-record account filter holds the account as
        ' shown before any prefix is applied.
        mstrFilterParam(0) = ctlSearchControl.selectedExchange
        mstrFilterParam(1) = ctlSearchControl.SelectedAccount
        mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
        mstrFilterParam(3) = ctlSearchControl.SelectedDisplayExpiryDate
        mstrFilterParam(4) = ctlSearchControl.SelectedDisplayStrikePrice
        mstrFilterParam(5) = ctlSearchControl.selectedSegment
        mstrFilterParam(6) = ctlSearchControl.selectedMarket


        Try
            SetPrefix(pblnSetPrefix)

            ' Every value is blanked first so a criterion dropped since the last search, such as a
            ' cleared order number, is not sent again.
            For idx As Integer = 0 To mstrParameterValues.Length - 1
                mstrParameterValues(idx) = ""
            Next
            mstrParameterValues(ActivityLog.Account) = ctlSearchControl.SelectedAccount

            mstrParameterValues(ActivityLog.BuySellIndicator) = ctlSearchControl.SelectedBuySell
            mstrParameterValues(ActivityLog.CompanyName) = ""
            mstrParameterValues(ActivityLog.ContractToken) = GetString(ctlSearchControl.SelectedContractTokens)
            mstrParameterValues(ActivityLog.Exchange) = ctlSearchControl.SelectedExchangeId
            mstrParameterValues(ActivityLog.InstrumentType) = ctlSearchControl.SelectedInstrumentName
            mstrParameterValues(ActivityLog.StrikePrice) = ctlSearchControl.SelectedStrikePrice
            mstrParameterValues(ActivityLog.OptionType) = ctlSearchControl.SelectedOptionType
            mstrParameterValues(ActivityLog.SecurityToken) = GetString(ctlSearchControl.SelectedSecurityTokens)
            mstrParameterValues(ActivityLog.Segment) = ctlSearchControl.SelectedSegmentId
            mstrParameterValues(ActivityLog.Series) = ctlSearchControl.SelectedSeries
            mstrParameterValues(ActivityLog.Symbol) = ctlSearchControl.SelectedSymbol
            mstrParameterValues(ActivityLog.Account) = ctlSearchControl.SelectedAccount

            mstrParameterValues(ActivityLog.IntraDay) = ctlSearchControl.SelectDay
            mstrParameterValues(ActivityLog.Market) = ctlSearchControl.SelectedMarketId
            mstrParameterValues(ActivityLog.Group) = ctlSearchControl.SelectedGroup

            mstrParameterValues(ActivityLog.Aggregate) = ctlSearchControl.SelectedAggregate

            ' The time bounds are sent only when the date picker's checkbox is ticked, formatted
            ' as long time strings; otherwise an empty value is sent.
            mstrParameterValues(ActivityLog.ActivityLogTime) = IIf(dtpActivityLog.Checked, dtpActivityLog.Value.ToLongTimeString, "")
            mstrParameterValues(ActivityLog.ActivityLogToTime) = IIf(dtActivityTimeLimit.Checked, dtActivityTimeLimit.Value.ToLongTimeString, "")


            If pblnShowRejectedOrders Then
                mstrParameterValues(ActivityLog.RejectedOrders) = "1"
            Else
                mstrParameterValues(ActivityLog.RejectedOrders) = "0"
            End If

            If txtOrderNumber.Text.Trim() <> "" Then
                mstrParameterValues(ActivityLog.ordernumber) = txtOrderNumber.Text
            End If


            ' Runs inside the Try, so a failure anywhere above is reported through
            ' ExceptionHandler under the Find button's name.
            Call GetDataByCallingServlet()
            Me.BringToFront()
        Catch ex As Exception
            ExceptionHandler(Me.Text, "btnFind_Click", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True as soon as the request has been handed to GetDataFromServer, not when data
    ''' arrives; the data reaches the form through RefreshForm.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean

        Try
            ' Set before the call so a live record arriving while the reply is pending is not
            ' inserted into a list about to be replaced.
            mblnManualRefreshing = True
            Dim objResponseReturned As New HTTPHelper.ResponseReturned(AddressOf RefreshForm)
            GetDataFromServer(Constants.OrderConstants.URL_LIST_ACTIVITYLOG, mstrParameterNames, mstrParameterValues, False, objResponseReturned, False, "")
            Return True
        Catch ex As Exception
            Logger.WriteLog("frmListActivityLog GetDataByCallingServlet Exception " + ex.Message)
            mblnManualRefreshing = False
            btnFind.Enabled = True
            Label1.Visible = False
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reply callback for a search: parses the servlet text, shows an error or loads the rows, then
    ''' normalises price decimals; the search button is re-enabled in every case.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResult As String)

        If mblnLoadCompleted Then

            ' Shares the form lock with RunTimeUpdate, so a live insert never runs in the middle
            ' of a full reload.
            SyncLock Me
                Dim objRecordHelper As RecordHelper
                Dim objSetMSg As [Delegate]
                Try
                    objRecordHelper = New RecordHelper(pstrResult)
                    ' A positive first field marks an error reply whose text is in the second
                    ' field; e.g. a reply starting "1" with a message shows that message and
                    ' empties the list.
                    If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                        MessageBox_Show(Me, objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                        ' ClearList is bound by name, so renaming it makes CreateDelegate fail at
                        ' run time.
                        objSetMSg = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
                        If Not objSetMSg Is Nothing Then
                            Dim SetMessage As SetDelegatedMessage = DirectCast(objSetMSg, SetDelegatedMessage)
                            ' The clear is marshalled to the UI thread, and this thread polls
                            ' every 5 ms until it has run; EndInvoke then rethrows any exception
                            ' the clear raised, which the Catch below logs.
                            Dim objAsynRes As IAsyncResult = Me.BeginInvoke(SetMessage, New Object() {objRecordHelper})
                            Do While (objAsynRes.IsCompleted = False)
                                ' Check for status every 5 ms
                                Thread.Sleep(5)
                            Loop
                            Me.EndInvoke(objAsynRes)
                        End If
                    Else
                        ' A successful reply is handed to the list's SetMessage on the list's own
                        ' thread, with the same wait-then-EndInvoke pattern.
                        objSetMSg = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), ctlInheritedList, "SetMessage")
                        If Not objSetMSg Is Nothing Then
                            Dim SetMessage As SetDelegatedMessage = DirectCast(objSetMSg, SetDelegatedMessage)
                            Dim objAsynRes As IAsyncResult = ctlInheritedList.BeginInvoke(SetMessage, New Object() {objRecordHelper})
                            Do While (objAsynRes.IsCompleted = False)
                                ' Check for status every 5 ms
                                Thread.Sleep(5)
                            Loop
                            ctlInheritedList.EndInvoke(objAsynRes)
                        End If
                    End If
                    objSetMSg = Nothing

                    ' Price decimals are adjusted after the rows are loaded; the caches are then
                    ' cleared so the list redraws the changed values.
                    ctlInheritedList.BeginUpdate()

                    AdjustAvgPrcDecimal()
                    ctlInheritedList.ClearCache()
                    ctlInheritedList.ClearCachedInfo()
                    ctlInheritedList.EndUpdate()


                Catch ex As Exception
                    Logger.WriteLog("frmListOrders RefreshForm Exception" + ex.Message)
                    Logger.WriteLog(ex.StackTrace)
                Finally
                    ' Cleared in Finally so live updates resume even when parsing or loading the
                    ' reply throws.
                    mblnManualRefreshing = False
                    objRecordHelper = Nothing
                End Try
            End SyncLock

        End If

        btnFind.Enabled = True
        Label1.Visible = False

    End Sub

    ''' <summary>
    ''' The parameter is unused; it exists only so this method matches SetDelegatedMessage.
    ''' </summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        ctlInheritedList.Items.Clear()
    End Sub

    ''' <summary>
    ''' Order matters here: the name maps and parameter names must exist, and mblnLoadCompleted must
    ''' be True, before the first search, or its reply would be ignored by RefreshForm.
    ''' </summary>
    Private Sub frmListActivityLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateOrderNameLocationMapColl()
        PopulateTradeNameLocationMapColl()

        ' Subscribes to the main window's partial-download event so the list reloads after such a
        ' download.
        AddHandler gfrmMDIMain.RefreshActivityLogAfterPartialDownload, AddressOf HandleActivityLogRefreshAfterPartialDownload

        mstrParameterNames(ActivityLog.Account) = SearchConstants.PARAMACCOUNT
        mstrParameterNames(ActivityLog.BuySellIndicator) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrParameterNames(ActivityLog.CompanyName) = SearchConstants.PARAMCOMPANYNAME
        mstrParameterNames(ActivityLog.ContractToken) = SearchConstants.PARAMCONTRACTTOKENS
        mstrParameterNames(ActivityLog.Exchange) = SearchConstants.PARAMEXCHANGE
        mstrParameterNames(ActivityLog.InstrumentType) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrParameterNames(ActivityLog.OptionType) = SearchConstants.PARAMOPTIONTYPE
        mstrParameterNames(ActivityLog.SecurityToken) = SearchConstants.PARAMSECURITYTOKENS
        mstrParameterNames(ActivityLog.Segment) = SearchConstants.PARAMSEGMENT
        mstrParameterNames(ActivityLog.Series) = SearchConstants.PARAMSERIES
        mstrParameterNames(ActivityLog.Symbol) = SearchConstants.PARAMSYMBOL
        mstrParameterNames(ActivityLog.User) = SearchConstants.PARAMUSER
        mstrParameterNames(ActivityLog.UserId) = SearchConstants.PARAMUSERID
        mstrParameterNames(ActivityLog.Users) = SearchConstants.PARAMUSERS
        mstrParameterNames(ActivityLog.IntraDay) = SearchConstants.PARAMINTRADAY
        mstrParameterNames(ActivityLog.Market) = SearchConstants.PARAMMARKET
        mstrParameterNames(ActivityLog.Group) = SearchConstants.PARAMGROUP

        mstrParameterNames(ActivityLog.Aggregate) = SearchConstants.PARAMAGGREGATE

        ' This parameter name is a literal rather than a SearchConstants entry.
        mstrParameterNames(ActivityLog.RejectedOrders) = "RejectedOrders"
        mstrParameterNames(ActivityLog.ActivityLogTime) = SearchConstants.PARAMACTIVITYLOGTIME
        mstrParameterNames(ActivityLog.ActivityLogToTime) = SearchConstants.PARAMACTIVITYLOGTOTIME
        mstrParameterNames(ActivityLog.StrikePrice) = SearchConstants.PARAMSTRIKEPRICE
        mstrParameterNames(ActivityLog.ordernumber) = SearchConstants.PARAMORDERNUMBER


        ctlSearchControl.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(Constants.General.EX_NSE_VALUE, "")
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

        ' Leaves the start-time bound off, so the first search sends an empty start time.
        dtpActivityLog.Checked = False

        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_ACTIVITYLOG

        ShowDockableMsgPnl(Me, pnlSearch, "ActivityLog Search.", 3, pnlsearchResult, dockmanger)

        Call ShowHideSearchPnl(dockmanger, mblnDockpnlstate)

        ' Administrators and the login whose id equals the exchange-limit member type plus trader
        ' code see rejected orders by default.
        If gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse gobjUtilityLoginDetails.UserLoginId = gstrExchLimitMemType + gstrExchLimitTrdCd Then
            chkRejOrders.Checked = True
        End If

        mblnLoadCompleted = True

        FindActivityLog(chkRejOrders.Checked)
        ' Runs after the first search has been issued, so the auto-refresh checkbox is still
        ' hidden while that search starts.
        EnableDisabledAutoRefresh()
    End Sub

    ''' <summary>
    ''' The AutoRefresh app setting must be a non-zero integer to show the auto-refresh checkbox; a
    ''' missing or non-numeric setting throws, the exception is swallowed and the box stays hidden.
    ''' </summary>
    Private Sub EnableDisabledAutoRefresh()
        Try
            chkAutoRefresh.Visible = False
            'Get autorefresh environment variable value from App.Config
            Dim objAppSettings As New Configuration.AppSettingsReader()
            Dim intAutoRefresh As Integer = CType(objAppSettings.GetValue("AutoRefresh", GetType(Integer)), Integer)
            'Check if the ENABLED then show AutoRefresh button
            If intAutoRefresh <> 0 Then
                chkAutoRefresh.Visible = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' While auto refresh is on, the Find button is hidden and the list relies on live records from
    ''' RunTimeUpdate.
    ''' </summary>
    Private Sub chkAutoRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoRefresh.Click
        Try
            If chkAutoRefresh.Checked Then
                btnFind.Visible = False
            Else
                btnFind.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try

            CloseFormAndRefreshCollections()
        Catch ex As Exception
            ExceptionHandler(Me.Text, "cmd_Close", ex)
        End Try
    End Sub

    ''' <summary>
    ''' A column resize or reorder re-runs the search; PerformClick does nothing while the button is
    ''' hidden or disabled, so no search starts during auto refresh or while one is pending.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind.PerformClick()
    End Sub

    ''' <summary>
    ''' Acts only when the list has rows and one is selected; the double-click path below calls the
    ''' same method without this check.
    ''' </summary>
    Public Sub OpenUserDepositAndRightsRelatedWindows()
        If ctlInheritedList.Items.Count > 0 AndAlso ctlInheritedList.SelectedIndices.Count > 0 Then
            OpenAppropriateWindowToTakeAction()
        End If
    End Sub

    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        OpenAppropriateWindowToTakeAction()
    End Sub

    ''' <summary>
    ''' Only administrators, the exchange-limit login, or normal users with sub-users go on;
    ''' everyone else returns without action. The empty branches exist just to let those users
    ''' through.
    ''' </summary>
    Private Sub OpenAppropriateWindowToTakeAction()
        If gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse gobjUtilityLoginDetails.UserLoginId = gstrExchLimitMemType + gstrExchLimitTrdCd Then

        ElseIf gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_NORMAL AndAlso gobjUtilityLoginDetails.HasSubUsers = True Then

        Else
            Return
        End If
        Try
            ' The decision is made from the selected row's Error column text; an empty error means
            ' nothing is opened.
            Dim txt As String = ctlInheritedList.GetSelectedValue("Error")

            If Not String.IsNullOrEmpty(txt) Then
                ' Deposit errors: fetch the selected row's user's deposit record and open the
                ' deposit dialog for it.
                If txt.ToUpper.Contains("ADDITIONAL DEPOSIT") OrElse txt.Contains("There is no deposit for the user") Then
                    Dim strParameterNames(2) As String
                    Dim strParameterValues(2) As String
                    Dim strUserDepositString As String = Nothing
                    strParameterNames(0) = UserBean.f_BackOfficeId
                    strParameterValues(0) = ctlInheritedList.GetSelectedValue("User")
                    Try
                        ' A failed fetch is swallowed here, leaving the reply Nothing, so the
                        ' failure then surfaces while parsing it and is logged by the outer Catch.
                        strUserDepositString = GetDataFromServer(UserDepositBean.SERVLET_NAME_LIST_USER_DEPOSIT, strParameterNames, strParameterValues, False, Nothing, False, "")
                    Catch ex As Exception
                    End Try
                    Dim objRecordHelper As New RecordHelper(strUserDepositString)
                    ' Only a reply whose first field equals the success flag opens the dialog; the
                    ' deposit id is read from field 5 of row 0.
                    If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                        Dim DepositId As String = objRecordHelper.getField(5, 0)
                        If DepositId.Trim.Length = 0 Then
                            ' A blank id means the user has no deposit yet, so the dialog opens in
                            ' add mode; the value must convert with CLng on the next lines.
                            DepositId = Constants.General.ADD_MODE
                        End If
                        Dim frmUserDepositObj As New frmUserDeposit
                        frmUserDepositObj.BackOfficeId = strParameterValues(0)
                        frmUserDepositObj.Id = CLng(DepositId)
                        frmUserDepositObj.ShowDialog()
                    End If
                ElseIf txt.ToUpper.Contains("EXCEEDS THE SET LIMIT") Then
                    If Not gfrmMDIMain Is Nothing Then
                        ' Takes the text between the first "(" and the first ")", e.g. "...exceeds
                        ' the set limit (T01)" gives "T01", and opens the rights-limit screen for
                        ' that user name.
                        Dim sUserName As String = txt.Substring(txt.IndexOf("(") + 1, (txt.IndexOf(")") - (txt.IndexOf("(") + 1)))
                        gfrmMDIMain.OpenRightLimits(Nothing, sUserName)
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ctlInheritedList_DoubleClick : " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The close is always cancelled and the form hidden instead, so the same instance and its
    ''' search state are reused when it is shown again.
    ''' </summary>
    Private Sub frmListActivityLog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        SyncLock (ctlInheritedList)
            mblnDockpnlstate = False
            e.Cancel = True
            ctlInheritedList.ResetColumnFiltering()

            ' Hide is posted through the list rather than called directly, so it runs after this
            ' handler has returned and the cancelled close has completed.
            Dim setmessage As New MethodInvoker(AddressOf Me.Hide)
            ctlInheritedList.BeginInvoke(setmessage)

            ShiftBetweenPopupWindowsOnEscape(True)
        End SyncLock

    End Sub

    Private Sub frmListActivityLog_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes (hides) the form; Delete is caught here only so it is not forwarded to the
        ' main window's key map.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape Then
                Me.CloseFormAndRefreshCollections()
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 toggles the search panel; afterwards focus goes to the exchange field if the
            ' panel is shown, otherwise back to the form.
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate Then
                ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
            e.Handled = True
        ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.F Then
            ' Ctrl+F toggles the list's filter row, resetting the filter timeout either way, and
            ' sends the listed message to the list's tab handle only when filtering has just been
            ' turned on.
            ctlInheritedList.BeginUpdate()
            If Not ctlInheritedList.Filtered Then
                ctlInheritedList.Filtered = True
                ctlInheritedList.setTimeOut = glintFilterTimeout

            Else
                ctlInheritedList.Filtered = False
                ctlInheritedList.setTimeOut = glintFilterTimeout
            End If

            ctlInheritedList.EndUpdate()
            ctlInheritedList.Invalidate(True)
            If ctlInheritedList.Filtered Then
                SendMessageW(ctlInheritedList.handleForTab, 4631, 0, 0)
            End If
        ElseIf (e.Alt AndAlso e.KeyCode = Keys.Menu) OrElse e.Shift OrElse e.Control Then

        Else
            gfrmMDIMain.CallKeyMappedFunction(e)
        End If

    End Sub

    ''' <summary>
    ''' Keys are upper-cased because lookups use the column header's upper-case text; Hashtable.Add
    ''' throws on a repeated key, so each header may appear once, though two headers may share a
    ''' field, as User and Account do.
    ''' </summary>
    Private Sub PopulateOrderNameLocationMapColl()
        mobjOrderNameLocationMap = New Hashtable
        mobjOrderNameLocationMap.Add("Exchange".ToUpper(), 3)
        mobjOrderNameLocationMap.Add("Market".ToUpper(), 71)
        mobjOrderNameLocationMap.Add("Book Type".ToUpper(), 9)
        mobjOrderNameLocationMap.Add("Duration".ToUpper(), 66)
        mobjOrderNameLocationMap.Add("Symbol".ToUpper(), 55)
        mobjOrderNameLocationMap.Add("Series".ToUpper(), 56)
        mobjOrderNameLocationMap.Add("Order No".ToUpper(), 8)
        mobjOrderNameLocationMap.Add("Volume".ToUpper(), 10)
        mobjOrderNameLocationMap.Add("Price".ToUpper(), 15)
        mobjOrderNameLocationMap.Add("B/S".ToUpper(), 60)
        mobjOrderNameLocationMap.Add("Disclosed Volume Remaining".ToUpper(), 13)
        mobjOrderNameLocationMap.Add("Trig/Stp Price".ToUpper(), 16)
        mobjOrderNameLocationMap.Add("Time".ToUpper(), 67)
        mobjOrderNameLocationMap.Add("Intra/CNC".ToUpper(), 70)
        mobjOrderNameLocationMap.Add("User".ToUpper(), 53)
        mobjOrderNameLocationMap.Add("Account".ToUpper(), 53)
        mobjOrderNameLocationMap.Add("Error".ToUpper(), 31)
        mobjOrderNameLocationMap.Add("Admin".ToUpper(), 30)
        mobjOrderNameLocationMap.Add("Remaining Volume".ToUpper(), 11)
        mobjOrderNameLocationMap.Add("DiscQty".ToUpper(), 12)
        mobjOrderNameLocationMap.Add("Broker".ToUpper(), 18)
        mobjOrderNameLocationMap.Add("Trader".ToUpper(), 19)
        mobjOrderNameLocationMap.Add("Branch".ToUpper(), 20)
        mobjOrderNameLocationMap.Add("Last Update Time".ToUpper(), 69)
        mobjOrderNameLocationMap.Add("Reason Code".ToUpper(), 26)
        mobjOrderNameLocationMap.Add("Auction Number".ToUpper(), 62)
        mobjOrderNameLocationMap.Add("Good Till Date".ToUpper(), 27)
        mobjOrderNameLocationMap.Add("Segment".ToUpper(), 4)
        mobjOrderNameLocationMap.Add("Token".ToUpper(), 5)
        mobjOrderNameLocationMap.Add("Volume Filled Today".ToUpper(), 14)
        mobjOrderNameLocationMap.Add("Instrument Name".ToUpper(), 54)
        mobjOrderNameLocationMap.Add("Expiry Date".ToUpper(), 57)
        mobjOrderNameLocationMap.Add("Strike Price".ToUpper(), 58)
        mobjOrderNameLocationMap.Add("Option Type".ToUpper(), 59)
        mobjOrderNameLocationMap.Add("Client Name".ToUpper(), 45)

    End Sub

    ''' <summary>
    ''' Same scheme for trade records; several headers share a field here, such as User and Account,
    ''' Market and Segment, and Error and Client Name.
    ''' </summary>
    Private Sub PopulateTradeNameLocationMapColl()
        mobjTradeNameLocationMap = New Hashtable
        mobjTradeNameLocationMap.Add("Exchange".ToUpper(), 3)
        mobjTradeNameLocationMap.Add("Market".ToUpper(), 4)
        mobjTradeNameLocationMap.Add("Symbol".ToUpper(), 36)
        mobjTradeNameLocationMap.Add("Series".ToUpper(), 37)
        mobjTradeNameLocationMap.Add("Order No".ToUpper(), 11)
        mobjTradeNameLocationMap.Add("Volume".ToUpper(), 9)
        mobjTradeNameLocationMap.Add("Price".ToUpper(), 10)
        mobjTradeNameLocationMap.Add("B/S".ToUpper(), 41)
        mobjTradeNameLocationMap.Add("Time".ToUpper(), 45)
        mobjTradeNameLocationMap.Add("Intra/CNC".ToUpper(), 42)
        mobjTradeNameLocationMap.Add("User".ToUpper(), 32)
        mobjTradeNameLocationMap.Add("Account".ToUpper(), 32)
        mobjTradeNameLocationMap.Add("Error".ToUpper(), 29)
        mobjTradeNameLocationMap.Add("Admin".ToUpper(), 17)

        mobjTradeNameLocationMap.Add("Last Update Time".ToUpper(), 23)
        mobjTradeNameLocationMap.Add("Segment".ToUpper(), 4)
        mobjTradeNameLocationMap.Add("Token".ToUpper(), 5)

        mobjTradeNameLocationMap.Add("Instrument Name".ToUpper(), 35)
        mobjTradeNameLocationMap.Add("Expiry Date".ToUpper(), 38)
        mobjTradeNameLocationMap.Add("Strike Price".ToUpper(), 39)
        mobjTradeNameLocationMap.Add("Option Type".ToUpper(), 40)
        mobjTradeNameLocationMap.Add("Client Name".ToUpper(), 29)


    End Sub

    ''' <summary>
    ''' Read from outside the form; the exception check on cross-thread control access is switched
    ''' off for the whole process before reading, and it stays off afterwards. A failed read reports
    ''' True.
    ''' </summary>
    Public ReadOnly Property RejectedOrdersOnly() As Boolean
        Get
            Control.CheckForIllegalCrossThreadCalls = False
            Try
                Return chkRejOrders.Checked
            Catch ex As Exception
                Return True
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Adds one live order or trade record to the top of the list when auto refresh is on, no
    ''' search reply is pending and the record passes the last search's filters.
    ''' </summary>
    Public Sub RunTimeUpdate(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

        Try

            If mblnLoadCompleted Then
                ' Shares the form lock with RefreshForm so a live insert and a full reload never
                ' interleave.
                SyncLock Me

                    If chkAutoRefresh.Checked Then
                        If Not mblnManualRefreshing AndAlso Not pobjRecordHelper Is Nothing Then
                            ' With an empty list a single record cannot be inserted meaningfully,
                            ' so a full search is run instead.
                            If ctlInheritedList.GetItemCount > 0 Then
                                Try
                                    ctlInheritedList.SuspendLayout()
                                    ctlInheritedList.BeginUpdate()

                                    Try

                                        ' An empty array means the record failed the filters or
                                        ' was neither an order nor a trade record, and nothing is
                                        ' inserted.
                                        Dim arrStr As String() = CheckConvertToActivityLogStucture(pobjRecordHelper)

                                        If Not arrStr Is Nothing AndAlso arrStr.Length > 0 Then
                                            Try
                                                ctlInheritedList.insertItem(arrStr)
                                            Catch ex As Exception

                                            End Try
                                            ' With the app-wide option on and rows selected,
                                            ' selection is reset relative to the top; otherwise it
                                            ' is moved one row down to follow the row that was
                                            ' selected before the insert.
                                            If ctlInheritedList.SelectedIndices.Count > 0 AndAlso gblnRowSelectionChangeOnAutoRefresh Then
                                                ctlInheritedList.CheckSetNRemoveFocusNSelection(0, ctlInheritedList.SelectedIndices)
                                            Else
                                                ctlInheritedList.CheckSetNRemoveFocusNSelectionAnyWhere(ctlInheritedList.SelectedIndex + 1, ctlInheritedList.SelectedIndices)
                                            End If
                                        End If
                                    Catch ex As Exception
                                        Logger.WriteLog("Error while adding a record to the Activity Log Report." + ex.Message)
                                    End Try
                                Catch ex As Exception

                                Finally
                                    ' Runs even when building or inserting the row fails, so the
                                    ' list is never left frozen or with flicker suppression on.
                                    ctlInheritedList.ItemToFreeze = Nothing
                                    ctlInheritedList.stopFlicker = False
                                End Try
                                ctlInheritedList.EndUpdate()
                                ctlInheritedList.ResumeLayout()

                            Else
                                FindActivityLog(False)
                            End If
                        End If
                    End If

                End SyncLock
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds one cell per list column in column order: the Activity column gets a short label for
    ''' the record's activity code, every other column gets the record field that the name map
    ''' assigns to its header, or "" when the header is unmapped.
    ''' </summary>
    Private Function CheckConvertToActivityLogStucture(ByVal pobjRecordHelper As RecordHelper) As String()
        Dim arrStr As New ArrayList
        Dim strValue As String
        Dim strTemp As String
        ' Field 1 holds the activity code and field 0 the stream type, order or trade.
        Dim strActivity As String = pobjRecordHelper.getField(0, 1)
        If pobjRecordHelper.getField(0, 0) = MessageIdentifiers.MESSAGE_ORDER_STREAM Then
            If checkForFilter(pobjRecordHelper) = True Then
                For stridx As Integer = 0 To ctlInheritedList.Columns.Count - 1
                    If Not ctlInheritedList.Columns(stridx).Text.ToUpper = "Activity".ToUpper Then
                        strValue = ""
                        ' The map holds integers; for example the header "Symbol" looks up
                        ' "SYMBOL" and gets 55 on an order record, which is then read as field 55.
                        strValue = mobjOrderNameLocationMap(ctlInheritedList.Columns(stridx).Text.ToUpper)
                        If Not strValue Is Nothing AndAlso strValue.Trim.Length > 0 Then
                            strTemp = ""
                            strTemp = pobjRecordHelper.getField(0, CInt(strValue))
                            ' A missing field is shown as an empty cell rather than Nothing.
                            If strTemp Is Nothing Then strTemp = ""
                            arrStr.Add(ListedValue(pobjRecordHelper, False, ctlInheritedList.Columns(stridx).Text.ToUpper, strTemp))
                        Else
                            arrStr.Add("")
                        End If
                    Else
                        If strActivity = StockConstants.ORDER_ENTRY_REJECTION Then
                            arrStr.Add(" Ord.Rej. ")
                        ElseIf strActivity = StockConstants.ORDER_ENTRY_CONFIRMATION Then
                            arrStr.Add(" Ord.Conf.")
                        ElseIf strActivity = StockConstants.ORDER_MODIFICATION_REJECTION Then
                            arrStr.Add(" Ord.Mod. Rej. ")
                        ElseIf strActivity = StockConstants.ORDER_MODIFICATION_CONFIRMATION Then
                            arrStr.Add(" Ord.Mod. Conf. ")
                        ElseIf strActivity = StockConstants.ORDER_CANCELLATION_REJECTION Then
                            arrStr.Add(" Ord.Canc. Rej. ")
                        ElseIf strActivity = StockConstants.ORDER_CANCELLATION_CONFIRMATION Then
                            arrStr.Add(" Ord.Canc. Conf.")
                        ElseIf strActivity = StockConstants.ORDER_PRICE_CONFIRMATION Then
                            arrStr.Add(" Ord.Prc.Conf.")
                        End If

                    End If
                Next
            End If
        ElseIf pobjRecordHelper.getField(0, 0) = MessageIdentifiers.MESSAGE_TRADE_STREAM Then
            If checkForFilterTradeBook(pobjRecordHelper) = True Then
                For streIdx As Integer = 0 To ctlInheritedList.Columns.Count - 1
                    If Not ctlInheritedList.Columns(streIdx).Text.ToUpper = "Activity".ToUpper Then
                        strValue = ""
                        strValue = mobjTradeNameLocationMap(ctlInheritedList.Columns(streIdx).Text.ToUpper)
                        If Not strValue Is Nothing AndAlso strValue.Trim.Length > 0 Then
                            strTemp = ""
                            strTemp = pobjRecordHelper.getField(0, CInt(strValue))
                            If strTemp Is Nothing Then strTemp = ""
                            arrStr.Add(ListedValue(pobjRecordHelper, True, ctlInheritedList.Columns(streIdx).Text.ToUpper, strTemp))
                        Else
                            arrStr.Add("")
                        End If
                    Else
                        If strActivity = StockConstants.TRADE_CONFIRMATION Then
                            arrStr.Add(" Trade Conf. ")
                        ElseIf strActivity = StockConstants.TRADE_MODIFICATION_CONFIRMATION Then
                            arrStr.Add(" Trd.Mod.Conf. ")
                        ElseIf strActivity = StockConstants.TRADE_INTRADAY_TO_DELIVERY Then
                            arrStr.Add(" Trd.Intr.ToDel. ")
                        ElseIf strActivity = StockConstants.ON_STOP_NOTIFICATION Then
                            arrStr.Add(" Triggered. ")
                        End If
                    End If
                Next
            End If

        End If
        ' Returns an empty array when the record's type is neither stream or it fails its filter.
        Return arrStr.ToArray(GetType(String))

    End Function

    ''' <summary>
    ''' A live line's value as the server's list shows it after a Refresh. The trade line carries the
    ''' exchange's and market's ids, the side's value (1 buy) and the price in paise, as the trade
    ''' book's live row reads them (TradeLinePrice); its segment is that of its instrument (field 35)
    ''' as the books take it (Equity in the equity market); an
    ''' order line its market's name in field 71, as the order book reads it. A price then gets the
    ''' two decimals of AdjustAvgPrcDecimal, but in the currency market, where a trade's has the four
    ''' that the server lists.
    ''' </summary>
    Private Function ListedValue(ByVal pobjRecordHelper As RecordHelper, ByVal pblnTrade As Boolean, ByVal pstrColumn As String, ByVal pstrValue As String) As String
        ' Field 4 on a trade record and field 71 on an order record are used as the market for the
        ' decisions below.
        Dim lstrMarket As String = pobjRecordHelper.getField(0, If(pblnTrade, 4, 71))
        If pblnTrade Then
            Select Case pstrColumn
                Case "EXCHANGE" : Return gobjUtilityEMS.GetExchangeString(pstrValue)
                Case "MARKET" : Return gobjUtilityEMS.GetMarketString(pstrValue)
                Case "SEGMENT" : Return gobjUtilityEMS.GetSegmentString(If(lstrMarket = CStr(Constants.General.MKT_EQUITY_VALUE), CStr(Constants.General.SGT_EQUITY_VALUE), CStr(gobjUtilityEMS.GetSegmentIDBasedonInstrument(pobjRecordHelper.getField(0, 35), "N", pobjRecordHelper.getField(0, 3)))))
                Case "B/S" : Return If(pstrValue = CStr(Constants.General.BUY_VALUE), "BUY", "SELL")
                Case "PRICE" : pstrValue = If(lstrMarket = CStr(Constants.General.MKT_CURRENCY_VALUE), Format(frmListTrades.TradeLinePrice(pobjRecordHelper), "0.0000"), CStr(frmListTrades.TradeLinePrice(pobjRecordHelper)))
            End Select
            ' On the trade path the market id is turned into its display string here, so the
            ' currency test on the next line compares strings for both record types.
            lstrMarket = gobjUtilityEMS.GetMarketString(lstrMarket)
        End If
        ' Any numeric price outside the currency market is passed to TruncateNumber with two
        ' decimals, matching what AdjustAvgPrcDecimal does to rows loaded by a search.
        If pstrColumn = "PRICE" AndAlso IsNumeric(pstrValue) AndAlso lstrMarket <> Constants.General.MKT_CURRENCY Then Return gfrmMDIMain.TruncateNumber(CDbl(pstrValue), 2)
        Return pstrValue
    End Function

    ''' <summary>
    ''' Tests a live order record against the last search's criteria; every set criterion is checked
    ''' and any mismatch makes the result False. An exception while checking also gives False.
    ''' </summary>
    Private Function checkForFilter(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean

        Dim blnReturnVal As Boolean = True
        Try

            ' An empty criterion or "ALL" matches everything; otherwise the exchange in field 3
            ' must equal it, ignoring case and surrounding spaces.
            If Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 Then
                If Not UCase(mstrFilterParam(0)) = "ALL" Then
                    If Not pobjRecordHelper.getField(0, 3).Trim.ToUpper = mstrFilterParam(0).Trim.ToUpper Then
                        blnReturnVal = False
                    End If
                End If
            End If

            If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 Then
                If Not pobjRecordHelper.getField(0, 53).Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper Then
                    blnReturnVal = False
                End If
            End If

            'Tag for Order.Symbol filter check
            If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 Then
                ' The symbol is a contains test, so the criterion "INF" accepts "INFY".
                If Not pobjRecordHelper.getField(0, 55).Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) <> -1 Then
                    blnReturnVal = False
                End If
            End If

            If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 Then
                If Not pobjRecordHelper.getField(0, 57).Trim.ToUpper = mstrFilterParam(3).Trim.ToUpper Then
                    blnReturnVal = False
                End If

            End If

            ' The market is not read from the record but derived from its segment (field 4) and
            ' instrument name (field 54), then compared by its display string.
            Dim strFilterSegmentId As String = gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim)

            Dim strFilterMarketId As String = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(strFilterSegmentId, pobjRecordHelper.getField(0, 54).Trim))

            If Not mstrFilterParam(6) Is Nothing AndAlso mstrFilterParam(6).Trim.Length > 0 Then
                If Not UCase(mstrFilterParam(6)) = "ALL" Then
                    If Not gobjUtilityEMS.GetMarketString(strFilterMarketId).Trim.ToUpper = mstrFilterParam(6).Trim.ToUpper Then
                        blnReturnVal = False
                    End If
                End If
            End If

            'Tag for SegmentWise filtering
            If Not mstrFilterParam(5) Is Nothing AndAlso mstrFilterParam(5).Trim.Length > 0 Then
                If Not UCase(mstrFilterParam(5)) = "ALL" Then
                    ' The segment criterion only has to be a prefix of the record's segment text.
                    If Not pobjRecordHelper.getField(0, 4).Trim.ToUpper.StartsWith(mstrFilterParam(5).Trim.ToUpper) Then
                        blnReturnVal = False
                    End If
                End If
            End If

            'Tag for Strike Price wise filtering
            If Not mstrFilterParam(4) Is Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 Then
                ' The strike criterion is applied only to records with a positive numeric strike,
                ' so records with an empty or zero strike always pass it.
                If pobjRecordHelper.getField(0, 58).Trim.Length > 0 AndAlso IsNumeric(pobjRecordHelper.getField(0, 58).Trim) AndAlso CDbl(pobjRecordHelper.getField(0, 58)) > 0 Then
                    If Not pobjRecordHelper.getField(0, 58).Trim.ToUpper = mstrFilterParam(4).Trim.ToUpper Then
                        blnReturnVal = False
                    End If
                End If
            End If

            Return blnReturnVal

        Catch ex As Exception

        End Try

        Return False

    End Function

    ''' <summary>
    ''' Same tests for live trade records, with trade field positions; unlike the order check, the
    ''' exchange, symbol and expiry criteria are tested for length without trimming, and the symbol
    ''' test is case-sensitive.
    ''' </summary>
    Private Function checkForFilterTradeBook(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean

        Dim blnReturnVal As Boolean = True
        Try

            If Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Length > 0 Then
                If Not UCase(mstrFilterParam(0)) = "ALL" Then
                    If Not pobjRecordHelper.getField(0, 3).Trim.ToUpper = mstrFilterParam(0).Trim.ToUpper Then
                        blnReturnVal = False
                    End If
                End If
            End If

            ' When field 32 is OWN, BROKER or PRO the account criterion is compared with field 17;
            ' otherwise with field 32 itself.
            If pobjRecordHelper.getField(0, 32).Trim.ToUpper = "OWN" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "BROKER" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "PRO" Then
                If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 Then
                    If Not pobjRecordHelper.getField(0, 17).Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper Then
                        blnReturnVal = False
                    End If
                End If
            Else
                If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 Then
                    If Not pobjRecordHelper.getField(0, 32).Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper Then
                        blnReturnVal = False
                    End If
                End If
            End If

            If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Length > 0 Then
                If Not pobjRecordHelper.getField(0, 36).Trim.IndexOf(mstrFilterParam(2)) <> -1 Then
                    blnReturnVal = False
                End If
            End If

            If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Length > 0 Then
                If Not pobjRecordHelper.getField(0, 38).Trim.ToUpper = mstrFilterParam(3).Trim.ToUpper Then
                    blnReturnVal = False
                End If
            End If

            'Tag for Strike Price wise filtering
            If Not mstrFilterParam(4) Is Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 Then
                If pobjRecordHelper.getField(0, 39).Trim.Length > 0 AndAlso IsNumeric(pobjRecordHelper.getField(0, 39)) AndAlso CDbl(pobjRecordHelper.getField(0, 39)) > 0 Then
                    If Not pobjRecordHelper.getField(0, 39).Trim.ToUpper = mstrFilterParam(4).Trim.ToUpper Then
                        blnReturnVal = False
                    End If
                End If
            End If

            If Not mstrFilterParam(5) Is Nothing AndAlso mstrFilterParam(5).Trim.Length > 0 Then
                If Not UCase(mstrFilterParam(5)) = "ALL" Then
                    If Not pobjRecordHelper.getField(0, 4).Trim.ToUpper.StartsWith(mstrFilterParam(5).Trim.ToUpper) Then
                        blnReturnVal = False
                    End If
                End If
            End If

            Dim strFilterSegmentId As String = gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim)

            ' The market is derived as for orders, with the instrument name read from field 35.
            Dim strFilterMarketId As String = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(strFilterSegmentId, pobjRecordHelper.getField(0, 35).Trim))

            If Not mstrFilterParam(6) Is Nothing AndAlso mstrFilterParam(6).Trim.Length > 0 Then
                If Not UCase(mstrFilterParam(6)) = "ALL" Then
                    If Not gobjUtilityEMS.GetMarketString(strFilterMarketId).Trim.ToUpper = mstrFilterParam(6).Trim.ToUpper Then
                        blnReturnVal = False
                    End If
                End If
            End If

            Return blnReturnVal

        Catch ex As Exception

        End Try

        Return False

    End Function

    ''' <summary>
    ''' Passes every Price and Trig/Stp Price cell through TruncateNumber with two decimals,
    ''' skipping rows whose Market cell is the currency market; -999 from GetColumnIndex means the
    ''' column is absent and that step is skipped. Always returns True.
    ''' </summary>
    Public Function AdjustAvgPrcDecimal() As Boolean
        Dim stritem As Object
        Dim strTradPrcValue As String = "0.0"
        Dim strTrigPrcValue As String = "0.0"
        Dim strTrigPrice As String = "0.0"
        Dim strMktValue As String = "0.0"
        Dim intTradePriceIndex As Short = -999
        Dim strMkt As String = ""
        intTradePriceIndex = ctlInheritedList.GetColumnIndex("Price")
        ' The column index is kept in a String and converted back implicitly at each comparison
        ' and use.
        strTrigPrice = ctlInheritedList.GetColumnIndex("Trig/Stp Price")
        strMktValue = ctlInheritedList.GetColumnIndex("Market")
        Dim strOutputPrice As String
        For count As Integer = 0 To ctlInheritedList.GetItemCount - 1
            With ctlInheritedList
                stritem = .GetModelObject(count)
                If strMktValue <> -999 Then
                    ' Read each row so that a currency row is skipped before its prices are
                    ' touched; strMkt keeps its empty value when there is no Market column.
                    strMkt = .GetValueOfObjectAt(stritem, strMktValue).Trim
                End If

                'If the market is Currency. then dont change the decimals since it is already formatted

                If strMkt = Constants.General.MKT_CURRENCY Then
                    Continue For
                End If

                If intTradePriceIndex <> -999 Then
                    strTradPrcValue = .GetValueOfObjectAt(stritem, intTradePriceIndex).Trim
                    If IsNumeric(strTradPrcValue) Then
                        strOutputPrice = gfrmMDIMain.TruncateNumber(CDbl(strTradPrcValue), 2)
                        ' The rounded text is written back into the row's record through the list
                        ' rather than into the displayed cell alone.
                        .SetModifiedValueToRecord(strOutputPrice, count, intTradePriceIndex, False, True)
                    End If
                End If

                If strTrigPrice <> -999 Then
                    strTrigPrcValue = .GetValueOfObjectAt(stritem, strTrigPrice).Trim
                    If IsNumeric(strTrigPrcValue) Then
                        Dim strOutPutPriceTrig As String
                        strOutPutPriceTrig = gfrmMDIMain.TruncateNumber(CDbl(strTrigPrcValue), 2)
                        .SetModifiedValueToRecord(strOutPutPriceTrig, count, strTrigPrice, False, True)
                    End If
                End If
            End With
        Next
        Return True

    End Function

    ''' <summary>
    ''' Removes the form from the popup-switching collection first; Close then raises the Closing
    ''' handler, which cancels and hides. Pass True when already inside a close so Close is not
    ''' called again.
    ''' </summary>
    Private Sub CloseFormAndRefreshCollections(Optional ByVal isFormClosing As Boolean = False)
        gfrmSwitchPopupWinColl.Remove(Me)
        If Not isFormClosing Then
            Me.Close()
        End If
        isTopmostFormVisible(False)
    End Sub

    ''' <summary>
    ''' Returns Nothing for every name.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return Nothing
    End Function

    ''' <summary>
    ''' Setting Filtered to the other value and back forces the list to rebuild its filtering after
    ''' the reset while leaving the filter row as it was.
    ''' </summary>
    Private Sub btnResetFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetFilter.Click
        ctlInheritedList.ResetColumnFiltering()

        If ctlInheritedList.Filtered Then
            ctlInheritedList.Filtered = False
            ctlInheritedList.Filtered = True
        Else
            ctlInheritedList.Filtered = True
            ctlInheritedList.Filtered = False
        End If

        Logger.WriteLog("Filter reset frmListActivityLog")
    End Sub


End Class
