' Partial form code that takes a raw net-position response string, parses it with RecordHelper,
' shows it in ctlInheritedList and keeps a shared in-memory position cache (gNetPosMap and
' UpdateInMemoryHash) in step with it. RefreshForm moves itself onto the UI thread and then runs
' one locked sequence: reshape the response to the user's saved columns, decide whether it feeds
' the cache or the list, sort by Client, publish totals to the status bar, reset the buttons, and
' optionally pass start-of-day quantities on. The flags FullDownload, mblnFromLoad and
' mblnIsServletRefresh carry state between calls and are cleared here once used. The remaining
' methods handle column fitting and button enablement and visibility.
Imports GUI
Imports InheritedList
Imports Utilities
Imports CommonDialog
Imports FasTradeListview
Imports RecordSplitter
Imports Constants
Imports Infrastructure

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Entry point for a response string and a tag; the tag "InMemory" marks responses that must
    ''' not be fed back into the cache unless a full download is pending.
    ''' </summary>
    Public Sub RefreshForm(ByVal lstrResults As String, ByVal pstrKey As String)
        ' Responses that arrive before the form finishes loading are dropped, not queued.
        If mblnLoadCompleted = False Then
            Exit Sub
        End If
        If InvokeRequired Then
            ' From a worker thread the call is marshalled to the UI thread and the caller polls
            ' every 5 ms until it finishes; EndInvoke then rethrows any exception from the
            ' marshalled call, so the caller is blocked for the whole refresh.
            Dim AsyncResult As IAsyncResult = BeginInvoke(New del_RefreshForm(AddressOf RefreshForm), New Object() {lstrResults, pstrKey})
            While AsyncResult.IsCompleted = False
                Threading.Thread.Sleep(5)
            End While
            EndInvoke(AsyncResult)
        Else
            Try
                ' The first operand already rules out administrators, so the test reduces to: not
                ' an administrator, and either gblnIsAdminMenu is off or gbAllInMemory is set. The
                ' same test recurs below to choose the cache path.
                If Not (gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR) AndAlso
                    (gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse
                    Not gblnIsAdminMenu OrElse
                    gbAllInMemory) Then
                    If FullDownload Then
                        ' A full download replaces the cache, so it is emptied and a fixed row
                        ' under the key "Total" is put back straight away.
                        gNetPosMap.Clear()
                        Dim strFetchedData As String = "|Total|||||0||0.0000|0|?|0.0000|0||0.0000|0||0.0000||0.000000|0.0000|0.000000|||||||||||Total|||||0|0|"
                        If Not (gNetPosMap.ContainsKey("Total")) Then
                            gNetPosMap.Add("Total", strFetchedData)
                        End If
                        Logger.WriteLog("ListNetPosition :RefreshForm gNetPosMap.Clear() ")
                    End If

                End If
                ' Holds the form's lock for the whole parse, display and totals sequence.
                SyncLock Me
                    Dim objDatasource As RecordSplitter.RecordHelper
                    Dim lintRecordCount As Integer
                    Dim lstrScriptRowId As String
                    Dim lobjSD As Utilities.SecurityBase
                    Dim lobjSDEgr As Utilities.SecurityBase
                    Dim lobjCD As Utilities.ContractBase  'ContractBase

                    Try
                        objDatasource = New RecordSplitter.RecordHelper(lstrResults)

                        ' Header record: field 0 equal to "1" or field 1 equal to "NULL" means no
                        ' usable data and the list is cleared at the bottom; otherwise field 2
                        ' holds the number of data records.
                        If Not (objDatasource.getField(0, 0) = "1" OrElse objDatasource.getField(0, 1) = "NULL") Then
                            lintRecordCount = CInt(objDatasource.getField(0, 2))
                            ' Aggregate mode 3 selects the consolidated screen. ScreenId is set
                            ' before the conversion so the list and the converted column layout
                            ' refer to the same screen; from here on objDatasource holds the
                            ' converted response.
                            If mintAggregateData <> 3 Then
                                ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION
                                objDatasource = New RecordHelper(InheritedList.frmScreenFields.ConvertResponseAsPerLocalSetting(objDatasource, gobjUtilityLoginDetails.UserId, Constants.ScreenConstants.SCREEN_LIST_NETPOSITION, True))
                            Else
                                ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED
                                objDatasource = New RecordHelper(InheritedList.frmScreenFields.ConvertResponseAsPerLocalSetting(objDatasource, gobjUtilityLoginDetails.UserId, Constants.ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED, True))
                                Logger.WriteLog("RefreshForm NetPosition SCREEN_LIST_NETPOSITION_CONSOLIDATED ")
                            End If

                            ' Column indexes are computed from the converted layout, then computed
                            ' again after SetColumnDtlsFrmFile so the cached indexes used for
                            ' totals match the layout the list ends with.
                            InitializeColumnIndexes()
                            If Not (gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR) AndAlso
                                (gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse
                                Not gblnIsAdminMenu OrElse
                                gbAllInMemory) Then
                                ' On the cache path a full download is not written to the list
                                ' here; it goes into the cache through UpdateInMemoryHash below.
                                If Not FullDownload Then
                                    ctlInheritedList.SetMessage(objDatasource)
                                End If
                            Else
                                ctlInheritedList.SetMessage(objDatasource)
                            End If
                            RefreshColumnWidths()

                            SetColumnDtlsFrmFile()
                            mblnIsColResized = True
                            InitializeColumnIndexes()
                            If Not (gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR) AndAlso
                                (gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse
                                Not gblnIsAdminMenu OrElse
                                gbAllInMemory) Then
                                ' Skips the cache update when the response is tagged InMemory
                                ' without a full download pending, or when the header count is
                                ' zero or less.
                                If Not ((pstrKey = "InMemory" AndAlso Not FullDownload) OrElse
                                    (lintRecordCount <= 0)) Then

                                    ' "0" means no instrument resolved. Equity looks up by series,
                                    ' EGR with an empty series, market 0 leaves it at "0", and any
                                    ' other market looks up a contract using the long expiry date
                                    ' and the actual strike price derived from the selection.
                                    lstrScriptRowId = "0"

                                    If scNetPosition.SelectedMarketId = Constants.General.MKT_EQUITY_VALUE Then
                                        If Not (scNetPosition.SelectedExchangeId = "" OrElse scNetPosition.SelectedExchangeId = "0") Then
                                            lobjSD = gobjBusinessLogic.ScriptDetails.GetScript(scNetPosition.SelectedExchangeId, Constants.General.MKT_EQUITY_VALUE, scNetPosition.SelectedSymbol, scNetPosition.SelectedSeries)
                                            If Not lobjSD Is Nothing Then
                                                lstrScriptRowId = lobjSD.Id
                                            End If
                                        End If
                                    ElseIf scNetPosition.SelectedMarketId = Constants.General.MKT_EGR_VALUE Then
                                        If Not (scNetPosition.SelectedExchangeId = "" OrElse scNetPosition.SelectedExchangeId = "0") Then
                                            lobjSDEgr = gobjBusinessLogic.ScriptDetails.GetScript(scNetPosition.SelectedExchangeId, Constants.General.MKT_EGR_VALUE, scNetPosition.SelectedSymbol, "")
                                            If Not lobjSDEgr Is Nothing Then
                                                lstrScriptRowId = lobjSDEgr.Id
                                            End If

                                        End If
                                    ElseIf scNetPosition.SelectedMarketId = 0 Then
                                        lstrScriptRowId = "0"
                                    Else
                                        If Not (scNetPosition.SelectedExchangeId = "" OrElse scNetPosition.SelectedExchangeId = "0" OrElse scNetPosition.SelectedMarketId = "" OrElse scNetPosition.SelectedMarketId = "0") Then
                                            lobjCD = gobjBusinessLogic.ScriptDetails.GetScript(scNetPosition.SelectedExchangeId, scNetPosition.SelectedMarketId, scNetPosition.SelectedSymbol, scNetPosition.SelectedInstrumentName, gobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(scNetPosition.SelectedExchangeId, scNetPosition.SelectedDisplayExpiryDate, scNetPosition.SelectedMarketId), UtilitiesHelper.UtilityScript.GetActualStrikePrice(scNetPosition.SelectedStrikePrice, CInt(scNetPosition.SelectedMarketId)), scNetPosition.SelectedOptionType)
                                            If Not lobjCD Is Nothing Then
                                                lstrScriptRowId = lobjCD.Id
                                            End If
                                        End If
                                    End If

                                    ' The cache is written only when a specific instrument
                                    ' resolved to a row id or a full download is pending.
                                    If (lstrScriptRowId.Trim <> "" AndAlso lstrScriptRowId.Trim <> "0") OrElse FullDownload Then

                                        If (lintRecordCount > 0) Then
                                            UpdateInMemoryHash(lintRecordCount, objDatasource.GetActualData)
                                        End If

                                        If (FullDownload) Then
                                            FullDownload = False
                                            ' glnSyncServerCnt moves only once something else has
                                            ' set it above zero. From 1, two full-download
                                            ' completions take it to 3, which shows the message
                                            ' once and resets it to 0.
                                            SyncLock messagesLock
                                                If glnSyncServerCnt > 0 Then
                                                    glnSyncServerCnt += 1
                                                    If glnSyncServerCnt = 3 Then
                                                        glnSyncServerCnt = 0
                                                        MyMessage.Show("Sync Server Complete", "Sync Server", "", CustomDialogIcons.Information)
                                                    End If
                                                End If
                                            End SyncLock

                                        End If

                                        ' if filter all m_symbol_name then clear list and update
                                        If Not (mblnFromLoad) Then

                                            ' Outside the first load, a filter matching all rows
                                            ' clears the list and asks FetchDataFromMemoryHash for
                                            ' the selected row id, exchange, market and account.
                                            ' An empty string back leaves the list cleared.
                                            If IsFilterAll(lstrScriptRowId) Then
                                                ClearList()
                                                Dim lstrFetchedData As String
                                                lstrFetchedData = FetchDataFromMemoryHash(lstrScriptRowId, scNetPosition.SelectedExchangeId, scNetPosition.SelectedMarketId, scNetPosition.SelectedAccount)
                                                If lstrFetchedData = "" Then
                                                    ClearList()
                                                End If
                                            End If
                                        End If
                                    End If

                                    ' The first response after load with no instrument selected
                                    ' seeds the cache once. Clearing mblnFromLoad sends later
                                    ' responses through the path above. Errors are only logged, so
                                    ' the rest of the refresh still runs.
                                    If mblnFromLoad AndAlso (lstrScriptRowId.Trim = "" OrElse lstrScriptRowId.Trim = "0") Then
                                        mblnFromLoad = False
                                        If lintRecordCount > 0 AndAlso Not objDatasource Is Nothing Then
                                            Try
                                                If Not objDatasource Is Nothing Then
                                                    UpdateInMemoryHash(lintRecordCount, objDatasource.GetActualData)
                                                End If
                                            Catch ex As Exception
                                                Logger.WriteLog("Error In Task(InitializeAfterLogin) : " & ex.Message)
                                            End Try

                                        End If
                                    End If
                                Else
                                    ' Responses that skipped the cache update still consume
                                    ' mblnFromLoad, and with a positive count they seed the cache
                                    ' once. Errors there are only logged.
                                    If mblnFromLoad Then
                                        mblnFromLoad = False
                                        If lintRecordCount > 0 Then
                                            Try
                                                UpdateInMemoryHash(lintRecordCount, objDatasource.GetActualData)
                                            Catch ex As Exception
                                                Logger.WriteLog("Error In Task(InitializeAfterLogin) : " & ex.Message)
                                            End Try
                                        End If

                                    End If
                                End If

                                ' When the block above already ran, FullDownload is false by now,
                                ' so one response advances the sync counter at most once. This
                                ' branch catches full downloads that took the skip path.
                                If (FullDownload) Then
                                    FullDownload = False
                                    SyncLock messagesLock
                                        If glnSyncServerCnt > 0 Then
                                            glnSyncServerCnt += 1
                                            If glnSyncServerCnt = 3 Then
                                                glnSyncServerCnt = 0
                                                MyMessage.Show("Sync Server Complete", "Sync Server", "", CustomDialogIcons.Information)
                                            End If
                                        End If
                                    End SyncLock

                                End If
                                mobjNetPosColHeaders = ctlInheritedList.GetColumnHeaders
                                ' -999 stands for the Client column not being found. Sorting
                                ' ascending by Client is skipped while the list is filtering.
                                ' BeginUpdate and EndUpdate bracket the sort, and ClearCache makes
                                ' the virtual list drop rows it cached before the sort.
                                Dim iClientCodeIndex As Short = -999
                                iClientCodeIndex = CType(ctlInheritedList.GetColumnIndex("Client"), Short)
                                If IsNumeric(iClientCodeIndex) AndAlso iClientCodeIndex <> -999 AndAlso (Not ctlInheritedList.IsFiltering) Then
                                    Logger.WriteLog("start Sort msg", True)
                                    ctlInheritedList.BeginUpdate()
                                    CType(ctlInheritedList, ObjectListView).Sort(CType(ctlInheritedList, ObjectListView).Columns(iClientCodeIndex), Windows.Forms.SortOrder.Ascending)
                                    CType(ctlInheritedList, VirtualObjectListView).ClearCache()
                                    ctlInheritedList.EndUpdate()
                                    Logger.WriteLog("end Sort msg", True)
                                End If
                                AdjustAvgPrcDecimal()
                            Else
                                ' Outside the cache path the response was already shown by
                                ' SetMessage; only the Client sort and the decimal adjustment are
                                ' applied.
                                Dim iClientCodeIndex As Short = -999
                                iClientCodeIndex = CType(ctlInheritedList.GetColumnIndex("Client"), Short)
                                If IsNumeric(iClientCodeIndex) AndAlso iClientCodeIndex <> -999 AndAlso (Not ctlInheritedList.IsFiltering) Then
                                    Logger.WriteLog("start Sort msg", True)
                                    ctlInheritedList.BeginUpdate()
                                    CType(ctlInheritedList, ObjectListView).Sort(CType(ctlInheritedList, ObjectListView).Columns(iClientCodeIndex), Windows.Forms.SortOrder.Ascending)
                                    CType(ctlInheritedList, VirtualObjectListView).ClearCache()
                                    ctlInheritedList.EndUpdate()
                                    Logger.WriteLog("end Sort msg", True)
                                End If
                                AdjustAvgPrcDecimal()
                            End If
                        Else
                            ClearList()
                        End If

                        ' A last record labelled "Total" supplies the status-bar totals straight
                        ' from the column indexes set above, while the row count comes from the
                        ' list, not the response. Any other last record, or an active filter,
                        ' makes ReCalculateTotals derive them instead.
                        If Not objDatasource Is Nothing AndAlso objDatasource.records(objDatasource.records.Length - 1).Length > 1 AndAlso Not ctlInheritedList.IsFiltering Then
                            Dim lstrLastRecordLabel As String = ""
                            lstrLastRecordLabel = objDatasource.records(objDatasource.records.Length - 1)(1)
                            If lstrLastRecordLabel.Trim = "Total" Then
                                gintTotalRecs = ctlInheritedList.GetItemCount
                                gdblBuyQty = CDbl(objDatasource.records(objDatasource.records.Length - 1)(lintBQTYColIndx))
                                gdblBuyValue = CDbl(objDatasource.records(objDatasource.records.Length - 1)(lintBVALColIndx))
                                gdblSellQty = CDbl(objDatasource.records(objDatasource.records.Length - 1)(lintSQTYColIndx))
                                gdblSellValue = CDbl(objDatasource.records(objDatasource.records.Length - 1)(lintSVALColIndx))
                                gdblNetMTMPL = CDbl(objDatasource.records(objDatasource.records.Length - 1)(lintMTMPLIndex))
                                Dim ldblNetMTMPL As Double = 0
                                ldblNetMTMPL = gdblNetMTMPL
                                ShowStatusData(gintTotalRecs, gdblBuyValue, gdblBuyQty, gdblSellValue, gdblSellQty, ldblNetMTMPL)
                                ldblNetMTMPL = 0
                            Else
                                ReCalculateTotals()
                            End If
                        Else
                            ReCalculateTotals()
                        End If
                    Catch ex As Exception
                        ' Any parse or display error is shown to the user and its stack trace
                        ' logged. The button and broadcast sections below still run.
                        MessageBox_Show(Me, ex.Message, gstrMyTitle, Text, MessageBoxIcon.Warning)
                        Logger.WriteLog("RefreshForm : MessageBox_Show" & ex.StackTrace)
                    End Try
                    Try
                        ' The datasource is released before GetLablelNSetFocus, so that method
                        ' always receives Nothing.
                        objDatasource = Nothing
                        EnableDisableButtons(True)
                        ' Overrides what EnableDisableButtons(True) just set: modes 0 and 3 enable
                        ' square-off, only mode 3 also forces square-off-all on, and every other
                        ' mode disables both.
                        If mintAggregateData = 0 OrElse mintAggregateData = 3 Then
                            btnSquareOff.Enabled = True
                            If mintAggregateData = 3 Then
                                btnSquareoffAll.Enabled = True
                            End If
                        Else
                            btnSquareoffAll.Enabled = False
                            btnSquareOff.Enabled = False
                        End If
                        GetLablelNSetFocus(objDatasource)
                        ' When the MTM refresh flag is set, SendCloseMessage runs before
                        ' SendOpenMessage.
                        If gblnRefreshMTM = True Then
                            ' if window is opened by fastmtm
                            SendCloseMessage()
                            SendOpenMessage() ' open ackwindowname
                        End If
                        If Not (gblnDefaultOpenSearchPanelInBooks) Then
                            ctlInheritedList.Focus()
                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        If gblnRefreshBooksOnBroadcast Then
                            ' The raw response string is parsed again because objDatasource held
                            ' the converted, reordered version and was released above.
                            objDatasource = New RecordSplitter.RecordHelper(lstrResults)
                            If objDatasource.getField(0, 0) <> "1" AndAlso objDatasource.getField(0, 1) <> "NULL" AndAlso objDatasource.numberOfRecords >= objDatasource.getField(0, 2) Then
                                ' Each full record is expected to have the header's field count
                                ' (field 3) plus 4 fields. The loop starts at numberOfRecords
                                ' minus the header count and stops one before the last record.
                                ' With 12 records and a count of 10 it visits records 2 to 10.
                                Dim shtNumberOfFieldsinRecord As Short = Convert.ToInt16(objDatasource.getField(0, 3)) + 4
                                For lintvar As Integer = Convert.ToInt32(objDatasource.numberOfRecords - objDatasource.getField(0, 2)) To objDatasource.numberOfRecords - 2

                                    ' Only records with exactly the expected length are passed on;
                                    ' their four trailing fields are converted with CLng, and
                                    ' failures are logged.
                                    If shtNumberOfFieldsinRecord = objDatasource.getRecord(lintvar).Length Then
                                        ZALRORO.StartOfDayPositions.storeSDBSQtyNAmnt(objDatasource.getFieldByName(lintvar, "USERID", 1), objDatasource.getFieldByName(lintvar, "EXCH", 1), objDatasource.getFieldByName(lintvar, "MKT", 1), objDatasource.getFieldByName(lintvar, "SELECT", 1), CLng(objDatasource.getField(lintvar, shtNumberOfFieldsinRecord - 4)), CLng(objDatasource.getField(lintvar, shtNumberOfFieldsinRecord - 3)), CLng(objDatasource.getField(lintvar, shtNumberOfFieldsinRecord - 2)), CLng(objDatasource.getField(lintvar, shtNumberOfFieldsinRecord - 1)), objDatasource.getFieldByName(lintvar, "Dealer Id", 1), objDatasource.getFieldByName(lintvar, "Intra/CNC Flag", 1))
                                    End If
                                Next
                            End If
                        End If
                    Catch ex As Exception
                        Logger.WriteLog("RefreshForm : StartOfDayPositions " & ex.Message)
                    End Try
                End SyncLock
            Catch ex As Exception
            Finally
                ' Runs on every UI-thread pass, whether it succeeds or fails, so the
                ' servlet-refresh flag never stays set after a refresh.
                mblnIsServletRefresh = False
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Unless clkgblnSizeToFitAll is set, the two global fit flags are reloaded from mobjUtilityEMS
    ''' whenever they match one of four combinations. For example, both globals true, or both false,
    ''' take the stored values. The flag is cleared afterwards, so a true value skips the reload for
    ''' one call only.
    ''' </summary>
    Public Sub SizeToFitAll()
        If clkgblnSizeToFitAll = False Then
            If gblnFitToColumnAll = True AndAlso gblnFitToHeaderDataAll = True Then
                gblnFitToColumnAll = mobjUtilityEMS.UtilityblnfitColumnAll
                gblnFitToHeaderDataAll = mobjUtilityEMS.UtilityblnfitHeaderAll
                '' StartUp Form parameters are considered in first place.
            End If
            If gblnFitToColumnAll = True AndAlso mobjUtilityEMS.UtilityblnfitHeaderAll = True Then
                gblnFitToColumnAll = mobjUtilityEMS.UtilityblnfitColumnAll
                gblnFitToHeaderDataAll = mobjUtilityEMS.UtilityblnfitHeaderAll
                '' StartUp Form parameters are considered in first place.
            End If
            If gblnFitToHeaderDataAll = True AndAlso mobjUtilityEMS.UtilityblnfitColumnAll = True Then
                gblnFitToColumnAll = mobjUtilityEMS.UtilityblnfitColumnAll
                gblnFitToHeaderDataAll = mobjUtilityEMS.UtilityblnfitHeaderAll
                '' StartUp Form parameters are considered in first place.
            End If
            If gblnFitToColumnAll = False AndAlso gblnFitToHeaderDataAll = False Then
                gblnFitToColumnAll = mobjUtilityEMS.UtilityblnfitColumnAll
                gblnFitToHeaderDataAll = mobjUtilityEMS.UtilityblnfitHeaderAll
                '' StartUp Form parameters are considered in first place.
            End If
        End If
        clkgblnSizeToFitAll = False
        ' Column fitting wins when both flags are true. The resulting margins are saved even when
        ' neither fit applies.
        If gblnFitToColumnAll Then
            ctlInheritedList.FitToColumnAll()
        ElseIf gblnFitToHeaderDataAll Then
            ctlInheritedList.FitToHeaderDataAll()
        End If
        SaveMarginsSizeToFitAll()
    End Sub

    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        If ctlInheritedList.GetItemCount > 0 Then
        End If
    End Sub

    ''' <summary>
    ''' Every clear of the list in RefreshForm goes through here, including the clear of an error or
    ''' empty response.
    ''' </summary>
    Private Sub ClearList()
        ctlInheritedList.ClearObjects()
    End Sub

    ''' <summary>
    ''' Cancel and Find always follow the argument. The three square-off buttons follow it only when
    ''' square-off is shown in net position, or when disabling, so disabling reaches every button.
    ''' </summary>
    Private Sub EnableDisableButtons(ByVal pblnEnableButtons As Boolean)
        btnCancel.Enabled = pblnEnableButtons

        If gblnShowSquareOffInNetPosition OrElse Not pblnEnableButtons Then
            btnPartialSquareOff.Enabled = pblnEnableButtons
            btnSquareOff.Enabled = pblnEnableButtons
            btnSquareoffAll.Enabled = pblnEnableButtons
        End If


        Dim strNetPosViewId As String
        strNetPosViewId = cboReportType.Text
        ' Position conversion is hidden only for the "Consolidated Summary" view in interop mode.
        If gblnIsInterOp AndAlso strNetPosViewId = "Consolidated Summary" Then
            btnPositionConversion.Visible = False
        Else
            btnPositionConversion.Visible = True
        End If
        ' Visibility is keyed on the report-type text. The global switch hides all three
        ' square-off buttons. In "Detailed" view all three show, except square-off-all in interop.
        ' In "Consolidated Summary" view, interop shows square-off and square-off-all, and
        ' otherwise only partial square-off shows. Any other view shows all three.
        If Not gblnShowSquareOffInNetPosition Then
            btnPartialSquareOff.Visible = False
            btnSquareOff.Visible = False
            btnSquareoffAll.Visible = False
            Logger.WriteLog("EnableDisableButtons :  gblnShowSquareOffInNetPosition = False ")
        ElseIf strNetPosViewId = "Detailed" Then
            If gblnIsInterOp Then
                btnSquareOff.Visible = True
                btnPartialSquareOff.Visible = True
                btnSquareoffAll.Visible = False
            Else
                btnSquareOff.Visible = True
                btnSquareoffAll.Visible = True
                btnPartialSquareOff.Visible = True
            End If
        ElseIf strNetPosViewId = "Consolidated Summary" Then
            If gblnIsInterOp Then
                btnSquareOff.Visible = True
                btnSquareoffAll.Visible = True
                btnPartialSquareOff.Visible = False
            Else
                btnSquareOff.Visible = False
                btnSquareoffAll.Visible = False

                btnPartialSquareOff.Visible = True
                Logger.WriteLog("EnableDisableButtons :  ElseIf strNetPosViewId =Consolidated Summary & gblnIsInterOp = False ")
            End If
        Else
            btnPartialSquareOff.Visible = True
            btnSquareOff.Visible = True
            btnSquareoffAll.Visible = True
        End If
        btnFind.Enabled = pblnEnableButtons
    End Sub

    ''' <summary>
    ''' Passes the refresh through to the search control scNetPosition.
    ''' </summary>
    Public Sub RefreshControls()
        scNetPosition.RefreshControls()
    End Sub

    ''' <summary>
    ''' True when any of Cancel, Square Off, Square Off All or Find is disabled. Or evaluates all
    ''' four operands, and partial square-off is not checked.
    ''' </summary>
    Private Function AreButtonsDiabled() As Boolean
        Return Not btnCancel.Enabled Or _
               Not btnSquareOff.Enabled Or _
               Not btnSquareoffAll.Enabled Or _
               Not btnFind.Enabled
    End Function

End Class
