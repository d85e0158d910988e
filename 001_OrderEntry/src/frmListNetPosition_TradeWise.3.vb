' Lets a user search and list net positions trade by trade. Load reads two config flags, fills the
' report-type list and, when positions come from the local database, opens the order,
' margin-position and net-position tables under a lock on the shared transaction connection. A
' search, started by Find or by a finished column resize, goes through ListNetPositions. The
' search control's selections are copied into the shared mstrValueParameters array, slot by slot,
' matching the field names SetNameParameters puts in mstrNameParameters. GetWhereClause turns that
' array into a SQL filter, and GetDataByCallingServlet sends both arrays to the server with
' RefreshForm as the callback.
#Region "LISTNETPOSITION SUMMARY wrt Client"

#Region "IMPORTS"

Imports System.Data.SqlClient
Imports System.Text
Imports GUI
Imports Constants
Imports Constants.SearchConstants
Imports Constants.ScreenConstants
Imports Constants.UserBean
Imports Constants.General
Imports Infrastructure.Logger
Imports Keys = System.Windows.Forms.Keys

#End Region

#End Region

#Region "LISTNETPOSITION SUMMARY wrt Client"

Partial Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Check Search Pnl"
#End Region


    ' Starting Value of Column width used to toggle column widths by user

    ' The length of this array would be equal to number of columns plus 1
    ' This array stores the values of changed column widths to be set

#Region "Load Listview Data"

    ''' <summary>
    ''' If the config flags cannot be read, the error is logged and blnShowSummary stays False, so
    ''' only "Detailed" is offered. An exception on the first GetValue also skips the read of
    ''' DealerWiseModel.
    ''' </summary>
    Private Sub frmListNetPosition_Load(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles MyBase.Load
        sbpNetMTM.Visible = False
        Dim blnShowSummary As Boolean
        If IO.File.Exists(Application.StartupPath + "\ColumnHeader.gif") Then  'Header control background
            pnlButtons.BackgroundImage = New Bitmap(Application.StartupPath + "\ColumnHeader.gif")
        End If
        Dim objappStg As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader
        Try
            blnShowSummary = CBool(objappStg.GetValue("ShowSummaryInNetPosition", GetType(System.Boolean)))
            mblnDealerWiseModel = CBool(objappStg.GetValue("DealerWiseModel", GetType(System.Boolean)))
        Catch exp As Exception
            WriteLog("ListNetPos_TrdWise Load Error while reading ShowSummaryInNetPosition Flag from the config file. " & exp.Message)
        End Try
        AddHandler gfrmMDIMain.RefreshNetPositionBookAfterPartialDownload, AddressOf HandleNetPositionRefreshAfterPartialDownload
        ' The name array must be filled before any search, because GetDataByCallingServlet sends
        ' it paired slot by slot with mstrValueParameters.
        SetNameParameters()

        ctlInheritedList.ScreenId = SCREEN_LIST_TRADENETPOSITION
        scNetPosition.LoginDetails = gobjUtilityLoginDetails
        ctlInheritedList.TotalIncluded = False
        ' The list gets the same local-database decision that controls whether tables are opened
        ' further down.
        ctlInheritedList.FetchNSaveToZALRORO = FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
        cboReportType.Sorted = False
        cboReportType.Items.Add("Detailed")
        ' "Detailed" is always index 0. GetDataByCallingServlet treats any index above 0 as an
        ' aggregate request, so the two summaries are 1 and 2 only when the flag is set.
        If blnShowSummary Then
            cboReportType.Items.Add("Client Summary")
            cboReportType.Items.Add("Script Summary")
        End If
        cboReportType.SelectedIndex = 0
        SetRefreshOnCheckBoxClick()
        sbarStatusStrip.Visible = True
        ShowDockableMsgPnl(Me, Me.pnlSearch, "NetPosition(Trade Wise) Search.", 3, Me.pnlSearchResult, dockmanger)
        If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId) Then
            ' The lock serialises the table opening with every other user of the shared
            ' transaction connection. A failure is logged and the load carries on.
            SyncLock gobjTransactionConn
                Try
                    Call ZALRORO.Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, _
                                            Application.StartupPath, False)
                    Call ZALRORO.MarginPosition.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, False)
                    Call ZALRORO.NetPositions.CheckViews(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, 0, False)

                Catch exp As Exception
                    WriteLog("Error in NetPosition_TradeWise Load" + exp.Message)
                End Try
            End SyncLock
        End If
        ' The completion flag is set only after all setup above, just before the search panel is
        ' shown or hidden from the saved dock state.
        mblnLoadCompleted = True
        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
        ' The resize event thus reaches both this added handler and
        ' ctlInheritedList_ColumnResizePositionComplete, which is wired through its Handles
        ' clause.
        AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
        ctlInheritedList.ResetColumnFiltering()
    End Sub

    ''' <summary>
    ''' Find runs a full search with empty user, exchange and token. Its second flag is False here,
    ''' but True when the search is rerun after a column resize.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ListNetPositions(True, False, "", "", "", Nothing, "")
    End Sub

    ''' <summary>
    ''' The close message is sent only when MTM refresh or either ZALRORO mode is on. The form
    ''' leaves the popup switch collection, and its dock state is reset so the search panel starts
    ''' hidden on the next show.
    ''' </summary>
    Private Sub frmListNetPosition_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If gblnRefreshMTM OrElse gblnZALROROSelf OrElse gblnZALROROAll Then
            SendCloseMessage()
        End If
        gfrmSwitchPopupWinColl.Remove(Me)
        mblnDockpnlstate = False
        ' Cancelling the close and hiding keeps this form instance alive so it can be shown again. The
        ' popup switch runs now and once more, through BeginInvoke, after the close event returns.
        e.Cancel = True
        Me.Hide()
        Me.BeginInvoke(New MethodInvoker(AddressOf ShiftBetweenPopupWindowsOnEscape))
        ShiftBetweenPopupWindowsOnEscape()
        ' Column filtering is cleared on close as well as at load, so a form shown again starts
        ' unfiltered.
        ctlInheritedList.ResetColumnFiltering()
    End Sub

#End Region

    ' Store  current column widths
    Private Sub StoreColumnWidths()
        ' ReDim with Columns.Count as the upper bound gives Count + 1 elements. For example, 24
        ' columns give 25 slots, indices 0 to 24, and the loop fills 0 to 23. Both arrays start
        ' with identical widths.
        Try
            ReDim mintOriginalColumnWidths(ctlInheritedList.Columns.Count)
            ReDim mintColumnWidthsToSet(ctlInheritedList.Columns.Count)
            Dim objColumn As ColumnHeader
            For Each objColumn In ctlInheritedList.Columns
                mintOriginalColumnWidths(objColumn.Index) = objColumn.Width
                mintColumnWidthsToSet(objColumn.Index) = objColumn.Width
            Next
        Catch exp As Exception
            WriteLog("ListNetPos_TrdWise : Error in StoreColumnWidths : " & exp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' In ZALRORO mode the net-position screen object is told the column settings changed before
    ''' the search is rerun with its second flag set to True.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            mobjNetPositionScreen.ColumnSettingChanged()
        End If
        ListNetPositions(True, True, "", "", "", Nothing, "")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Cancel goes through the Escape handling with no sender, so it follows the same close or
        ' switch rules as the key.
        frmListNetPosition_KeyDown(Nothing, New KeyEventArgs(Keys.Escape))
    End Sub

    Private Sub frmListNetPosition_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The active popup name is recorded on every activation. The selected account is cleared
        ' whenever the global blank-back-office flag is set.
        gstrActivePopupWin = "frmListNetPosition"
        If gblnSetBlankBankOfficeId Then
            scNetPosition.SelectedAccount = ""
        End If
        ctlInheritedList.Focus()
    End Sub

    Private Sub frmListNetPosition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Delete enters this branch but does nothing. It is therefore never passed on to the main
        ' form's key mapping. Escape acts only when SetMultiFrmOnwer is Nothing.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                ' While net-position books are frozen, Escape moves to the next popup window
                ' instead of closing this one.
                If Not gblnFreezeNetPotnBooks Then
                    Me.Close()
                Else
                    ShiftBetweenPopupWindows(True)
                End If
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 toggles the search panel. Focus goes to the exchange field when the panel is now
            ' shown, otherwise to the form. Handled stops the key from being processed further.
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate Then
                scNetPosition.setFocusOnExchange()
            Else
                Me.Activate()
            End If
            e.Handled = True
        ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.F Then
            ' Ctrl+F toggles filtering between BeginUpdate and EndUpdate. The ItemsChanged handler
            ' is attached when filtering turns on and detached when it turns off, so it is never
            ' attached twice.
            ctlInheritedList.BeginUpdate()
            If Not ctlInheritedList.Filtered Then
                ctlInheritedList.Filtered = True
                ctlInheritedList.setTimeOut = glintFilterTimeout
                AddHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
            Else
                ctlInheritedList.Filtered = False
                RemoveHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
            End If
            ctlInheritedList.EndUpdate()
            ctlInheritedList.Invalidate(True)
            If ctlInheritedList.Filtered Then
                ' The window message is sent to the list's tab handle only when filtering has just
                ' been switched on.
                SendMessageW(ctlInheritedList.handleForTab, 4631, 0, 0)
            End If
        ElseIf Not (e.Alt AndAlso e.KeyCode = Keys.Menu) Then
            gfrmMDIMain.CallKeyMappedFunction(e)
        End If
    End Sub

    Private Sub frmListNetPosition_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ctlInheritedList.Focus()
    End Sub

    Private Sub SetColumnWidthsToListView()
        Try

            ctlInheritedList.SuspendLayout()
            ' Widths are applied only if the array holds at least 25 slots, that is, at least 24
            ' columns were stored by StoreColumnWidths. Otherwise layout is just resumed and
            ' refreshed. An index past the array's end raises an exception, which is caught and
            ' logged.
            If mintColumnWidthsToSet Is Nothing OrElse mintColumnWidthsToSet.Length < 25 Then
                'Do nothing
            Else
                Dim objColumn As ColumnHeader
                For Each objColumn In ctlInheritedList.Columns
                    objColumn.Width = mintColumnWidthsToSet(objColumn.Index)
                Next
            End If
            ctlInheritedList.ResumeLayout()
            ctlInheritedList.Refresh()

        Catch exp As Exception
            WriteLog("ListNetPos_TrdWise: Error in SetColumnWidthsToListView : " & exp.Message)
        End Try
    End Sub

#Region "Name Array Initializations"

    ''' <summary>
    ''' Fixes the field name for each slot of the value array. Token sits at 11, the three position
    ''' names at 12 to 14, user id at 15 and strike price at 16. Slot 8 holds the back-office id
    ''' name even when SetListNetPositionValues stores a user id in that value slot.
    ''' </summary>
    Private Sub SetNameParameters()

        mstrNameParameters(0) = PARAMEXCHANGE
        mstrNameParameters(1) = PARAMMARKET
        mstrNameParameters(2) = PARAMSEGMENT
        mstrNameParameters(11) = PARAMTOKEN

        mstrNameParameters(3) = PARAMSYMBOL

        mstrNameParameters(4) = PARAMSERIES
        mstrNameParameters(5) = PARAMINTRADAY
        mstrNameParameters(6) = PARAMINSTRUMENTTYPE
        mstrNameParameters(7) = PARAMOPTIONTYPE
        mstrNameParameters(8) = UserBean.f_BackOfficeId
        mstrNameParameters(9) = PARAMGROUP
        mstrNameParameters(10) = PARAMAGGREGATE
        mstrNameParameters(12) = "broughtforward"
        mstrNameParameters(13) = "carryforward"
        mstrNameParameters(14) = "daysposition"
        mstrNameParameters(15) = PARAMUSERID
        mstrNameParameters(16) = PARAMSTRIKEPRICE

    End Sub
#Region "Set Value Parameters for Listnetpositions"
    ''' <summary>
    ''' With a user id, the exchange and token come from the arguments. Without one, the exchange
    ''' comes from the control and the token is empty. The aggregate slot gets the report-type index
    ''' as text, for example "0" for Detailed, while book type and status are passed as Nothing.
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrUsID As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "")

        If pstrUsID.Length > 0 Then
            SetListNetPositionValues(scNetPosition.SelectedAccount, pstrExch, _
            scNetPosition.SelectedMarketId, _
            scNetPosition.SelectedSegmentId, pstrToken, scNetPosition.SelectedSymbol, _
            scNetPosition.SelectedSeries, scNetPosition.SelectedInstrumentName, _
            (scNetPosition.SelectedDisplayExpiryDate), (scNetPosition.SelectedStrikePrice), _
            scNetPosition.SelectedOptionType, scNetPosition.SelectedBuySell, _
            scNetPosition.SelectDay, scNetPosition.SelectedGroup, Nothing, CStr(cboReportType.SelectedIndex), Nothing, pstrUsID)
        Else
            SetListNetPositionValues(scNetPosition.SelectedAccount, scNetPosition.SelectedExchangeId, _
            scNetPosition.SelectedMarketId, _
            scNetPosition.SelectedSegmentId, "", scNetPosition.SelectedSymbol, _
            scNetPosition.SelectedSeries, scNetPosition.SelectedInstrumentName, _
            (scNetPosition.SelectedDisplayExpiryDate), (scNetPosition.SelectedStrikePrice), _
            scNetPosition.SelectedOptionType, scNetPosition.SelectedBuySell, _
            scNetPosition.SelectDay, scNetPosition.SelectedGroup, Nothing, CStr(cboReportType.SelectedIndex), Nothing, "")
        End If
    End Sub
#End Region


    Private Sub SetListNetPositionValues(ByVal pstrBackOfficeId As String, _
    ByVal pstrExchangeId As String, _
    ByVal pstrMarketId As String, _
    ByVal pstrSegmentId As String, _
    ByVal pstrToken As String, _
    ByVal pstrSymbol As String, _
    ByVal pstrSeries As String, _
    ByVal pstrInstrumentType As String, _
    ByVal pstrExpiryDate As String, _
    ByVal pstrStrikePrice As String, _
    ByVal pstrOptionType As String, _
    ByVal pstrBuySellIndicator As String, _
    ByVal pstrIntraDay As String, _
    ByVal pstrGroup As String, _
    ByVal pstrBookType As String, _
    ByVal pstrAggregate As String, _
    ByVal pstrStatus As String, _
    Optional ByVal pstrusid As String = "")

        ' The filter array is filled straight from the control's display values, not from the
        ' arguments.
        mstrFilterParam(0) = scNetPosition.selectedExchange
        mstrFilterParam(1) = scNetPosition.SelectedAccount
        mstrFilterParam(2) = scNetPosition.SelectedSymbol
        mstrFilterParam(3) = scNetPosition.SelectedDisplayExpiryDate
        mstrFilterParam(4) = scNetPosition.SelectedDisplayStrikePrice

        ' Every slot is cleared first, so nothing from an earlier search survives. Because slot 0
        ' has just been set to an empty string, the check below assigns pstrExchangeId in every
        ' case.
        For count As Integer = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(count) = ""
        Next

        ' A blank group becomes "Y" and a blank aggregate becomes "N". Calls from
        ' SetValueParametersFromControl always pass the report-type index, so the aggregate
        ' default never applies there.
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            pstrGroup = "Y"
        End If

        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If


        If Not mstrValueParameters(0) Is Nothing Then
            If mstrValueParameters(0).Length = 0 Then
                mstrValueParameters(0) = pstrExchangeId
            End If
        Else
            mstrValueParameters(0) = pstrExchangeId
        End If

        mstrValueParameters(1) = pstrMarketId

        mstrValueParameters(2) = pstrSegmentId

        mstrValueParameters(3) = pstrSymbol
        mstrValueParameters(11) = pstrToken

        mstrValueParameters(4) = pstrSeries

        mstrValueParameters(5) = pstrIntraDay

        mstrValueParameters(6) = pstrInstrumentType

        mstrValueParameters(7) = pstrOptionType

        ' A strike of "-0.01" or "-1" leaves slot 16 empty, so GetWhereClause adds no strike
        ' filter.
        If pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1" Then
            mstrValueParameters(16) = pstrStrikePrice
        End If

        ' In ZALRORO mode a non-blank back-office id is replaced by a user id. It is the login's
        ' own id when there are no sub-users, otherwise the one returned by
        ' ZALRORO.User.GetUserId. Outside that mode, or when the id is blank, it is stored as
        ' given, and GetWhereClause skips a blank value.
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            If Not pstrBackOfficeId Is Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If Not gobjUtilityLoginDetails.HasSubUsers Then
                    mstrValueParameters(8) = CStr(gobjUtilityLoginDetails.UserId)
                Else
                    mstrValueParameters(8) = ZALRORO.User.GetUserId(pstrBackOfficeId)
                End If
            Else
                mstrValueParameters(8) = pstrBackOfficeId
            End If
        Else
            mstrValueParameters(8) = pstrBackOfficeId
        End If

        mstrValueParameters(9) = pstrGroup
        mstrValueParameters(10) = pstrAggregate

        mstrValueParameters(15) = pstrusid

    End Sub

#Region "Open Database Connections"

    ''' <summary>
    ''' A non-Nothing reference makes the shared connection reopen if it is not open. A Nothing
    ''' reference makes the user-specific transaction database open into the shared connection. In
    ''' both cases the caller's variable ends up pointing at gobjNetTransactionConn.
    ''' </summary>
    Private Sub GetNetPositionsDbConnection(ByRef pobjDatabaseConn As SqlConnection, _
                                            ByVal pintScreenId As Integer)

        If Not pobjDatabaseConn Is Nothing Then
            If gobjNetTransactionConn.State <> System.Data.ConnectionState.Open Then
                gobjNetTransactionConn.Open()
            End If
        Else
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, Application.StartupPath, "")
        End If
        pobjDatabaseConn = gobjNetTransactionConn

    End Sub

    ''' <summary>
    ''' A closed shared connection is disposed and set to Nothing, so
    ''' ZALRORO.MarginPosition.OpenTable can open a fresh one through its ByRef argument. The caller
    ''' then receives that shared connection.
    ''' </summary>
    Private Sub GetMarginPositionDbConnection(ByRef pobjDatabaseConn As SqlConnection, _
                                              ByVal pintScreenId As Integer)

        If gobjNetTransactionConn.State <> System.Data.ConnectionState.Open Then
            If Not gobjNetTransactionConn Is Nothing Then
                gobjNetTransactionConn.Dispose()
                gobjNetTransactionConn = Nothing
            End If
            ZALRORO.MarginPosition.OpenTable(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, False)
        End If
        pobjDatabaseConn = gobjNetTransactionConn

    End Sub

#End Region


#Region "Get Where Clause for ZALRORO Query"

    ''' <summary>
    ''' Terms are joined with AND, and no leading WHERE is added. Numeric fields go in unquoted, and
    ''' exchange, segment and market are skipped when blank or "0". Text fields are trimmed,
    ''' upper-cased, single-quoted, with inner quotes doubled. For example, exchange "1" and symbol
    ''' "abc" give PARAMEXCHANGE = 1 AND ( PARAMSYMBOL LIKE 'ABC%' OR identifier LIKE 'ABC%'). Any
    ''' exception yields an empty string.
    ''' </summary>
    Private Function GetWhereClause(Optional ByVal pstrUsID As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "") As String
        'Purpose : The function builds where clause for different zalroro queries.
        'Input : Optional user id, exchange and token
        'Output : Where clause string
        Dim pstrwhereclause As String
        Dim pstrSQLClause As New StringBuilder

        Try
            If mstrValueParameters(0) Is Nothing OrElse mstrValueParameters(0).Trim = "" OrElse mstrValueParameters(0).Trim = "0" Then
                'Do nothing
            Else
                If pstrSQLClause.Length > 0 Then
                    pstrSQLClause.Append(" AND ")
                End If
                pstrSQLClause.Append(PARAMEXCHANGE)
                pstrSQLClause.Append(" = ")
                pstrSQLClause.Append(mstrValueParameters(0).Trim)

            End If

            If mstrValueParameters(2) Is Nothing OrElse mstrValueParameters(2).Trim = "" OrElse mstrValueParameters(2).Trim = "0" Then
            Else
                If pstrSQLClause.Length > 0 Then
                    pstrSQLClause.Append(" AND ")
                End If

                pstrSQLClause.Append(PARAMSEGMENT)
                pstrSQLClause.Append(" = ")
                pstrSQLClause.Append(mstrValueParameters(2).Trim)

            End If


            ' The symbol is prefix-matched against both the symbol and identifier fields. The
            ' parentheses keep the OR inside the AND chain.
            If Not mstrValueParameters(3) Is Nothing AndAlso mstrValueParameters(3).Trim <> "" Then
                If pstrSQLClause.Length > 0 Then
                    pstrSQLClause.Append(" AND ")
                End If
                pstrSQLClause.Append("( " & PARAMSYMBOL)

                pstrSQLClause.Append(" LIKE ")
                pstrSQLClause.Append("'")
                pstrSQLClause.Append(mstrValueParameters(3).Trim.ToUpper.Replace("'", "''"))
                pstrSQLClause.Append("%")
                pstrSQLClause.Append("'")

                pstrSQLClause.Append(" OR ")
                pstrSQLClause.Append(MarginPositionBean.f_Identifier)
                pstrSQLClause.Append(" LIKE ")
                pstrSQLClause.Append("'")
                pstrSQLClause.Append(mstrValueParameters(3).Trim.ToUpper.Replace("'", "''"))
                pstrSQLClause.Append("%")
                pstrSQLClause.Append("')")
            End If


            If mstrValueParameters(1) Is Nothing OrElse mstrValueParameters(1).Trim = "" OrElse mstrValueParameters(1).Trim = "0" Then
            Else
                If pstrSQLClause.Length > 0 Then
                    pstrSQLClause.Append(" AND ")
                End If
                pstrSQLClause.Append(PARAMMARKET)
                pstrSQLClause.Append(" = ")
                pstrSQLClause.Append(mstrValueParameters(1).Trim)
            End If

            If Not mstrValueParameters(4) Is Nothing AndAlso mstrValueParameters(4).Trim <> "" Then
                If pstrSQLClause.Length > 0 Then
                    pstrSQLClause.Append(" AND ")
                End If
                pstrSQLClause.Append(PARAMSERIES)
                pstrSQLClause.Append(" = ")
                pstrSQLClause.Append("'")
                pstrSQLClause.Append(mstrValueParameters(4).Trim.ToUpper.Replace("'", "''"))
                pstrSQLClause.Append("'")
            End If

            If Not mstrValueParameters(6) Is Nothing AndAlso mstrValueParameters(6).Trim <> "" Then
                If pstrSQLClause.Length > 0 Then
                    pstrSQLClause.Append(" AND ")
                End If
                pstrSQLClause.Append(" InstrumentName ")
                pstrSQLClause.Append(" = ")
                pstrSQLClause.Append("'")
                pstrSQLClause.Append(mstrValueParameters(6).Trim.ToUpper.Replace("'", "''"))
                pstrSQLClause.Append("'")
            End If


            If Not mstrValueParameters(16) Is Nothing AndAlso mstrValueParameters(16).Trim <> "" Then
                If pstrSQLClause.Length > 0 Then
                    pstrSQLClause.Append(" AND ")
                End If
                pstrSQLClause.Append(PARAMSTRIKEPRICE)
                pstrSQLClause.Append(" = ")
                pstrSQLClause.Append(mstrValueParameters(16).Trim.ToUpper)
            End If


            If Not mstrValueParameters(7) Is Nothing AndAlso mstrValueParameters(7).Trim <> "" Then
                If pstrSQLClause.Length > 0 Then
                    pstrSQLClause.Append(" AND ")
                End If
                pstrSQLClause.Append(PARAMOPTIONTYPE)
                pstrSQLClause.Append(" = ")
                pstrSQLClause.Append("'")
                pstrSQLClause.Append(mstrValueParameters(7).Trim.ToUpper.Replace("'", "''"))
                pstrSQLClause.Append("'")
            End If


            ' Slot 8 may hold either a back-office id or a user id from SetListNetPositionValues.
            ' It is compared unquoted against USERId.
            If Not mstrValueParameters(8) Is Nothing AndAlso mstrValueParameters(8).Trim <> "" Then
                If pstrSQLClause.Length > 0 Then
                    pstrSQLClause.Append(" AND ")
                End If
                pstrSQLClause.Append(" USERId ")
                pstrSQLClause.Append(" = ")
                pstrSQLClause.Append(mstrValueParameters(8).Trim.ToUpper)
            End If

            ' The intraday value from slot 5 is compared as quoted text against
            ' OrderBean.f_Field3.
            If Not mstrValueParameters(5) Is Nothing AndAlso mstrValueParameters(5).Trim <> "" Then
                If pstrSQLClause.Length > 0 Then
                    pstrSQLClause.Append(" AND ")
                End If
                pstrSQLClause.Append(OrderBean.f_Field3)
                pstrSQLClause.Append(" = ")
                pstrSQLClause.Append("'")
                pstrSQLClause.Append(mstrValueParameters(5).Trim().Replace("'", "''"))
                pstrSQLClause.Append("'")
            End If

            ' Buy/sell is read directly from the search control, not from the value array, and is
            ' skipped when blank or "0".
            If scNetPosition.SelectedBuySell IsNot Nothing AndAlso scNetPosition.SelectedBuySell <> "" AndAlso scNetPosition.SelectedBuySell <> "0" Then
                If pstrSQLClause.Length > 0 Then
                    pstrSQLClause.Append(" AND ")
                End If
                pstrSQLClause.Append(OrderBean.f_BuySellIndicator)
                pstrSQLClause.Append(" = ")
                pstrSQLClause.Append(scNetPosition.SelectedBuySell)
            End If
            ' With a user id, three unquoted equality terms are appended. Their exchange
            ' duplicates the slot-0 term, which on that path holds the same pstrExch.
            If pstrUsID.Length > 0 Then
                If pstrSQLClause.Length > 0 Then
                    pstrSQLClause.Append(" AND ")
                End If
                pstrSQLClause.Append(PARAMUSERID & " = " & pstrUsID)
                pstrSQLClause.Append(" AND " & PARAMEXCHANGE & " = " & pstrExch)
                pstrSQLClause.Append(" AND " & PARAMTOKEN & " = " & pstrToken)
            End If

            pstrwhereclause = pstrSQLClause.ToString

        Catch exp As Exception
            pstrwhereclause = ""
        End Try
        GetWhereClause = pstrwhereclause
    End Function

#End Region

#End Region

#Region "GET DATA FROM SERVER"


    ''' <summary>
    ''' True means only that the request was issued, since its result arrives later through
    ''' RefreshForm. The wait cursor is reset here only on failure, when the message is shown and
    ''' False returned.
    ''' </summary>
    Private Function GetDataByCallingServlet(ByVal pstrKey As String) As Boolean

        Dim objException As Exception
        Dim objDelegate As [Delegate]
        Me.Cursor = Cursors.WaitCursor
        Try

            ' The aggregate flag is recorded before sending, so it reflects the report type chosen
            ' when the request went out.
            mblnAggregateData = (cboReportType.SelectedIndex > 0)
            objDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturnedForOrder(AddressOf RefreshForm)

            ' The buttons are disabled before the request is sent, so no second search starts
            ' while this one is pending.
            EnableDisableButtons(False)

            GetDataFromServer("ListTradeNetPosition", _
            mstrNameParameters, mstrValueParameters, _
            False, objDelegate, True, pstrKey)


            GetDataByCallingServlet = True

        Catch exp As Exception

            objException = exp

            Me.Cursor = Cursors.Default
            MessageBox_Show(Me, objException.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            GetDataByCallingServlet = False

        End Try

    End Function
#End Region

End Class

#End Region
