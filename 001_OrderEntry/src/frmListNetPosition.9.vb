' Fills the net position list from one of three sources: rows held in memory, a server request
' (over TCP with a servlet fallback), or a local database read through a LocalDb.ScreenSQL object.
' ListNetPositions is the entry point for a filter change and decides whether memory can answer
' it; if not, it calls ListNetPosition, which moves itself onto the UI thread before touching the
' list. AutoRefreshNetBook takes broadcast updates and sends them to AutoRefreshForZALRORO or
' AutoRefreshForServer. All paths share the mstrValueParameters filter array, filled from the
' search controls, and the ScreenSQL object, which is created lazily on the first local load or
' refresh. The local load and every refresh lock on the form itself.
#Region "Namespaces"

Imports System.Data.SqlClient
Imports Constants.KeyConstants
Imports Infrastructure

#End Region 'Namespaces used

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Class Instance Declaration Section"

    'Array for holding Value Parameters for SQL where clause

    'Variable to hold the screensql objectect for netposition

    'Instance variable to hold the location map for the columns of Net Position screen

    'Instance variable to hold the net positon recordhelper

#End Region

#Region "Public Interfaces Section"

    ''' <summary>
    ''' pblnIsGetFromMemory chooses between looking up the selected contract in memory and passing
    ''' the call straight on; the other parameters are used only when the call reaches
    ''' ListNetPosition unchanged.
    ''' </summary>
    Public Sub ListNetPositions(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pblnIsGetFromMemory As Boolean = True, Optional ByVal pstrUsID As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing, Optional ByVal pstrData As String = "")
        ' The in-memory path runs only for non-administrators, and only when the admin menu is off
        ' or everything is held in memory. Every other user, and a ZALRORO user (whose positions
        ' are in the local store), goes straight to ListNetPosition at the bottom.
        If gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse gblnIsAdminMenu = False OrElse gbAllInMemory = True) AndAlso Not (gblnZALROROSelf OrElse gblnZALROROAll) Then
            Dim lstrXml As String = ""
            Dim lblnRebuilt As Boolean = False


            If pblnIsGetFromMemory Then

                ' "0" means no single contract is selected. It stays "0" unless a lookup below
                ' finds a script, and the branches at 66 and 67 test for it.
                Dim lstrScriptId As String = "0"

                ' An equity contract is found by exchange, symbol and series. Nothing is looked up
                ' while the exchange is empty or "0", so a half-filled search panel leaves the id
                ' at "0".
                If Me.scNetPosition.SelectedMarketId = Constants.General.MKT_EQUITY_VALUE Then
                    If Not Me.scNetPosition.SelectedExchangeId = "" AndAlso Not Me.scNetPosition.SelectedExchangeId = "0" Then
                        Dim lobjScript As Utilities.SecurityBase = gobjBusinessLogic.ScriptDetails.GetScript(CType(Me.scNetPosition.SelectedExchangeId, Integer), Constants.General.MKT_EQUITY_VALUE, CStr(Me.scNetPosition.SelectedSymbol), CStr(Me.scNetPosition.SelectedSeries))
                        If Not lobjScript Is Nothing Then lstrScriptId = lobjScript.Id
                    End If
                ElseIf Me.scNetPosition.SelectedMarketId = Constants.General.MKT_EGR_VALUE Then

                    ' EGR contracts are looked up by symbol alone, passing an empty series.
                    If Not Me.scNetPosition.SelectedExchangeId = "" AndAlso Not Me.scNetPosition.SelectedExchangeId = "0" Then
                        Dim lobjScript As Utilities.SecurityBase = gobjBusinessLogic.ScriptDetails.GetScript(CType(Me.scNetPosition.SelectedExchangeId, Integer), Constants.General.MKT_EGR_VALUE, CStr(Me.scNetPosition.SelectedSymbol), "")
                        If Not lobjScript Is Nothing Then lstrScriptId = lobjScript.Id
                    End If

                Else
                    ' For derivatives both exchange and market must be set. The displayed expiry
                    ' is turned into the long expiry form, and the strike into its actual value
                    ' for the market, before the lookup.
                    If Not Me.scNetPosition.SelectedExchangeId = "" AndAlso Not Me.scNetPosition.SelectedExchangeId = "0" _
                        AndAlso Not Me.scNetPosition.SelectedMarketId = "" AndAlso Not Me.scNetPosition.SelectedMarketId = "0" Then

                        '// Here security key is converted to symbol name from market,strike price and expiry code
                        Dim lobjScript As Utilities.ContractBase = gobjBusinessLogic.ScriptDetails.GetScript((CType(scNetPosition.SelectedExchangeId, Integer)), CType(scNetPosition.SelectedMarketId, Integer), CStr(scNetPosition.SelectedSymbol), CStr(scNetPosition.SelectedInstrumentName),
                                                                                                   gobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CType(scNetPosition.SelectedExchangeId, Integer), scNetPosition.SelectedDisplayExpiryDate, CStr(scNetPosition.SelectedMarketId)), Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(scNetPosition.SelectedStrikePrice, CType(scNetPosition.SelectedMarketId, Integer)), CStr(scNetPosition.SelectedOptionType))
                        If Not lobjScript Is Nothing Then lstrScriptId = lobjScript.Id
                    End If
                End If

                ' During form load nothing is read from memory. lstrXml stays empty and
                ' lblnRebuilt stays False, so with pblnIsGetFromMemory set the call ends in
                ' ClearList at 115.
                If Not mblnFromLoad Then
                    Dim lintNoOfRows As Integer = gNetPosMap.Count
                    ' Memory is tried when fewer than 1000 positions are held, or when a contract
                    ' is selected and this is not a full download. For example, 500 rows always
                    ' qualify; 5000 rows with script id "123" qualify; 5000 rows and no contract
                    ' fall to the rebuild at 98.
                    If (lstrScriptId <> "" AndAlso lstrScriptId <> "0" AndAlso Not FullDownload) OrElse lintNoOfRows < 1000 Then
                        ' No contract was resolved, but an exchange or market filter is set (Val
                        ' of an empty string gives 0). Memory cannot be narrowed this way, so the
                        ' list is rebuilt with only the exchange filter.
                        If (lstrScriptId = "" OrElse lstrScriptId = "0") AndAlso (Val(scNetPosition.SelectedExchangeId) > 0 OrElse Val(scNetPosition.SelectedMarketId) > 0) Then
                            ListNetPosition(True, False, "", scNetPosition.SelectedExchangeId, "", Nothing, "")
                            lblnRebuilt = True
                        ElseIf (lstrScriptId <> "" AndAlso lstrScriptId <> "0") OrElse lintNoOfRows < 1000 Then
                            ' When IsFilterAll accepts the script id, rows come from the memory
                            ' hash keyed by that id. The CMP update runs only if the hash produced
                            ' something.
                            If IsFilterAll(lstrScriptId) Then
                                lstrXml = FetchDataFromMemoryHash(lstrScriptId, scNetPosition.SelectedExchangeId, scNetPosition.SelectedMarketId, scNetPosition.SelectedAccount)
                                If lstrXml <> "" Then
                                    UpdateCMPforInMemoryData()
                                End If
                            Else
                                ' A token supplied by the caller is used as the key only while it
                                ' holds fewer than 3000 entries. A count of 2999 reads from
                                ' memory; 3000 rebuilds through ListNetPosition.
                                If pstrToken <> "" AndAlso pstrToken <> "0" Then
                                    Dim lintHashCount As Integer = GetHashCountForToken(pstrToken, scNetPosition.SelectedExchangeId, scNetPosition.SelectedMarketId, scNetPosition.SelectedAccount)
                                    If lintHashCount < 3000 Then
                                        lstrXml = FetchDataFromMemoryHash(pstrToken, scNetPosition.SelectedExchangeId, scNetPosition.SelectedMarketId, scNetPosition.SelectedAccount)
                                        If lstrXml <> "" Then
                                            UpdateCMPforInMemoryData()
                                        End If
                                    Else
                                        ListNetPosition(True, False, "", scNetPosition.SelectedExchangeId, "", Nothing, "")
                                        lblnRebuilt = True
                                    End If
                                Else
                                    ' With no usable token, memory cannot answer, so the list is
                                    ' rebuilt.
                                    ListNetPosition(True, False, "", scNetPosition.SelectedExchangeId, "", Nothing, "")
                                    lblnRebuilt = True
                                End If
                            End If
                        Else
                            ListNetPosition(True, False, "", scNetPosition.SelectedExchangeId, "", Nothing, "")
                            lblnRebuilt = True
                        End If
                    Else
                        ListNetPosition(True, False, "", scNetPosition.SelectedExchangeId, "", Nothing, "")
                        lblnRebuilt = True
                    End If
                End If
            End If
            ' The caller turned memory off. Outside a full download the filters are passed through
            ' unchanged. In a full download every filter value is blanked and exchange "0" is
            ' sent, which ListNetPosition reads as "list everything".
            If lstrXml = "" AndAlso Not pblnIsGetFromMemory Then
                If Not FullDownload Then
                    ListNetPosition(pblnGetValuesFromControl, pblnSetPrefix, pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
                Else
                    Dim intCount As Integer
                    For intCount = 0 To mstrValueParameters.Length - 1
                        mstrValueParameters(intCount) = ""
                    Next
                    ListNetPosition(False, False, "", "0", "", Nothing, "")
                End If

            ElseIf lstrXml = "" AndAlso pblnIsGetFromMemory AndAlso Not lblnRebuilt Then
                ClearList()
            End If
        Else
            ListNetPosition(pblnGetValuesFromControl, pblnSetPrefix, pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
        End If
    End Sub

    ''' <summary>
    ''' Builds the list either from a server request or, when FetchFromLocalDatabase says so, from
    ''' the local ScreenSQL data. Afterwards it may give the list focus.
    ''' </summary>
    Public Sub ListNetPosition(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrData As String)
        If Me.InvokeRequired Then
            ' The calling thread (for example the broadcast pump) posts the call to the UI thread
            ' and then polls every 5 ms until that call finishes, logging the pump thread's state
            ' on each pass. This caller is therefore blocked for the whole UI-side load.
            Dim ar As IAsyncResult = Me.BeginInvoke(New del_ListNetPosition(AddressOf ListNetPosition), pblnGetValuesFromControl, pblnSetPrefix, pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
            Logger.WriteLog("*********************Broadcast Thread status*********************")
            While ar.IsCompleted = False
                System.Threading.Thread.Sleep(5)
                Logger.WriteLog(CInt(gobjBroadCastMessagePumpThread.ThreadState))
            End While
            Me.EndInvoke(ar)
        Else
            Dim lstrExchangeFilter As String = ""
            SetPrefix(pblnSetPrefix)
            mblnIsServletRefresh = True
            Dim lintLocateContract As Long
            ' When FetchFromLocalDatabase returns False, the rows are requested from the server;
            ' otherwise they are built locally in the Else part.
            If Not FetchFromLocalDatabase(lintLocateContract, lstrExchangeFilter) Then
                Try
                    mblnIsColResized = True
                    ' Control values are read when asked, and also whenever a user id is given,
                    ' even if pblnGetValuesFromControl is False.
                    If pblnGetValuesFromControl OrElse pstrUsID.Length > 0 Then
                        SetValueParametersFromControl(pstrUsID, pstrExch, pstrToken)
                    End If
                    If pblnGetValuesFromControl = False Then
                        ' Exchange "0" with no token and no user id is the full-download call made
                        ' at 111. Every filter is cleared so the request is unfiltered.
                        If pstrExch = "0" AndAlso pstrToken = "" AndAlso pstrUsID = "" Then
                            For lintCount As Integer = 0 To mstrValueParameters.Length - 1
                                mstrValueParameters(lintCount) = ""
                            Next
                        End If
                    End If
                    ' FromNetPosMenuClick is a one-shot flag. It suppresses one server request and
                    ' is reset here, so the next call queries normally.
                    If Not FromNetPosMenuClick Then
                        ' With books over TCP, the filter object is sent first and the servlet is
                        ' called only if that query fails. The servlet key is user^exchange^token,
                        ' for example "U1^1^22".
                        If gblnBooksOverTCP Then
                            Dim lREquestBookFilterParameters As RequestBookFilterParameters = GetRequestBookFilterParameters()
                            Dim lblnIsQuerySuccessful As Boolean
                            lblnIsQuerySuccessful = QueryServerOverTCP(lREquestBookFilterParameters)
                            If Not lblnIsQuerySuccessful Then
                                GetDataByCallingServlet(pstrUsID + "^" + pstrExch + "^" + pstrToken)
                            End If
                        Else
                            GetDataByCallingServlet(pstrUsID + "^" + pstrExch + "^" + pstrToken)
                        End If
                    Else
                        FromNetPosMenuClick = False
                    End If
                Catch ex As Exception
                    ' Server-side errors are only logged, so the list keeps its previous rows.
                    Logger.WriteLog("Error in ListNetPosition for server side " + ex.Message)
                End Try
            Else
                Dim strValueParameters As String
                ' This lock is the same one AutoRefreshNetBook takes, so a full local rebuild and
                ' a broadcast refresh never run over the ScreenSQL object at the same time.
                SyncLock (Me)
                    Try
                        mblnIsColResized = True
                        ' This lazy setup is repeated in AutoRefreshForZALRORO and both copies must
                        ' stay in step. The Nothing check keeps the handlers from being attached
                        ' twice. PopulateNetPosColMap must run before NameLocationMap is assigned.
                        If mobjNetPositionScreen Is Nothing Then
                            'creating instance of ScreenSQL object
                            mobjNetPositionScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(GetRecordTypeFilter()), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                            'setting the database connection string for the ScreenSQL object
                            AddHandler mobjNetPositionScreen.GetDatabaseConnection, AddressOf GetNetPositionsDbConnection
                            'Subscribing to ColumnResize event
                            AddHandler Me.ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
                            'Populating hashtable
                            PopulateNetPosColMap()
                            'Setting the hashtable map to ScreenSQL
                            mobjNetPositionScreen.NameLocationMap = mobjNetPosLocationMap
                            ' CheckViews is run once, when the ScreenSQL object is created, with
                            ' the application path and record-type filter.
                            ZALRORO.NetPositions.mstrAppPath = Application.StartupPath
                            ZALRORO.NetPositions.CheckViews(gobjNetTransactionConn, _
                                                   gobjUtilityLoginDetails.UserId, _
                                        Application.StartupPath, GetRecordTypeFilter(), False)
                        End If
                        If pblnGetValuesFromControl Then
                            SetValueParametersFromControl("", "", "")
                        End If

                        ' GetWhereClause turns the filter values, plus the user, exchange and
                        ' token arguments, into the string ScreenSQL uses to select rows.
                        strValueParameters = GetWhereClause(pstrUsID, pstrExch, pstrToken)

                        ' The whole result replaces the list's contents through FullData. Open and
                        ' close messages are sent only after the list holds the new rows.
                        mobjNetPositionScreen.ProcessHeaderData(strValueParameters, pobjRecordHelper)
                        ctlInheritedList.SetMessage(mobjNetPositionScreen.FullData)
                        SendCloseMessage()
                        SendOpenMessage()
                        RefreshColumnWidths()
                        ' Columns hidden for CFBFSD, and widths and details from the saved
                        ' settings, are applied after the data so they act on the rebuilt columns.
                        HideColumnsForCFBFSD()

                        SetColumnDtlsFrmFile()
                        ' The totals, as the server's listing sums them, from the indexes of the
                        ' columns as the settings left them.
                        mblnIsColResized = True
                        InitializeColumnIndexes()
                        ReCalculateTotals()
                        ' Under Mono the list keeps the layout of its fill, its rows' area over its
                        ' column names, until it is laid out again.
                        frmMDI.LayOutLists(Me)
                    Catch ex As Exception
                        Logger.WriteLog("Error in ListNetPosition.ListNetPosition : " + ex.Message)
                    Finally
                        ' The servlet-refresh flag set at 134 is cleared even when the local build
                        ' throws.
                        mblnIsServletRefresh = False
                    End Try

                    ' The cursor is reset inside the lock, after the build or its error.
                    Me.Cursor = Cursors.Default
                End SyncLock
            End If
            ' Focus moves to the list only for a user-driven load (no record helper), only when
            ' the search panel is not set to open by default, and only when there are rows.
            If Not gblnDefaultOpenSearchPanelInBooks AndAlso pobjRecordHelper Is Nothing Then
                If Me.ctlInheritedList.GetItemCount > 0 Then
                    Me.ctlInheritedList.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the TCP request from mstrValueParameters. The array order is not the field order:
    ''' index 1 is market and 2 is segment, and index 15 is not sent. The array must have at least
    ''' 17 entries.
    ''' </summary>
    Private Function GetRequestBookFilterParameters() As RequestBookFilterParameters
        Dim lREquestBookFilterParameters As New RequestBookFilterParameters
        ' The report type is matched on its trimmed display text; any other text, including empty,
        ' requests the standard net position screen.
        If Me.cboReportType.Text.Trim() = "Consolidated Summary" Then
            lREquestBookFilterParameters.RequestScreenID = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED
        Else
            lREquestBookFilterParameters.RequestScreenID = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION
        End If

        lREquestBookFilterParameters.Exchange = mstrValueParameters(0)
        lREquestBookFilterParameters.Segment = mstrValueParameters(2)
        lREquestBookFilterParameters.Symbol = mstrValueParameters(3)
        lREquestBookFilterParameters.Market = mstrValueParameters(1)
        lREquestBookFilterParameters.Series = mstrValueParameters(4)
        lREquestBookFilterParameters.InstrumentType = mstrValueParameters(6)
        lREquestBookFilterParameters.OptionType = mstrValueParameters(7)
        lREquestBookFilterParameters.SelectedBackOfficeID = mstrValueParameters(8)
        lREquestBookFilterParameters.AdminUsID = gobjUtilityLoginDetails.UserId
        lREquestBookFilterParameters.IntraDay = mstrValueParameters(5)
        lREquestBookFilterParameters.Group = mstrValueParameters(9)
        lREquestBookFilterParameters.Aggregate = mstrValueParameters(10)
        lREquestBookFilterParameters.Token = mstrValueParameters(11)
        lREquestBookFilterParameters.StrikePrice = mstrValueParameters(16)
        lREquestBookFilterParameters.BroughtForward = mstrValueParameters(12)
        lREquestBookFilterParameters.CarryForward = mstrValueParameters(13)
        lREquestBookFilterParameters.DaysPosition = mstrValueParameters(14)
        lREquestBookFilterParameters.CompressionMode = SocketCompressionType
        Return lREquestBookFilterParameters
    End Function

    ''' <summary>
    ''' Updates that arrive before loading completes are dropped, not queued. Errors from either
    ''' refresh path are logged and swallowed, so one bad record does not stop later broadcasts.
    ''' </summary>
    Public Sub AutoRefreshNetBook(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrData As String)
        If mblnLoadCompleted Then
            SyncLock Me
                Try
                    If gblnZALROROSelf OrElse gblnZALROROAll Then
                        AutoRefreshForZALRORO(pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
                    Else
                        AutoRefreshForServer(pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Error in AutoRefreshNetBook " & ex.Message)
                End Try
            End SyncLock
        End If
    End Sub

#End Region

#Region "Private Method Section"

    ''' <summary>
    ''' Applies one broadcast record to the locally held positions, then reshapes the list to match,
    ''' but only when the record passes the current filter.
    ''' </summary>
    Private Sub AutoRefreshForZALRORO(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrData As String)
        Dim strLastFullData As String
        Dim strValueParameters As String

        ' This must stay identical to the lazy setup in ListNetPosition. Whichever of the two runs
        ' first creates the object and attaches the handlers.
        If mobjNetPositionScreen Is Nothing Then
            'creating instance of ScreenSQL object
            mobjNetPositionScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(GetRecordTypeFilter()), gobjSQLScreensConn, gobjUserScreenFieldsConn)
            'setting the database connection string for the ScreenSQL object
            AddHandler mobjNetPositionScreen.GetDatabaseConnection, AddressOf GetNetPositionsDbConnection
            'Subscribing to ColumnResize event
            AddHandler Me.ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
            'Populating hashtable
            PopulateNetPosColMap()
            'Setting the hashtable map to ScreenSQL
            mobjNetPositionScreen.NameLocationMap = mobjNetPosLocationMap
            ZALRORO.NetPositions.mstrAppPath = Application.StartupPath
            ZALRORO.NetPositions.CheckViews(gobjNetTransactionConn, _
                                        gobjUtilityLoginDetails.UserId, _
                                        Application.StartupPath, GetRecordTypeFilter(), False)
        End If
        ' The filters are re-read from the controls on every update, so a refresh follows the
        ' search panel as it is now, not as it was at the last full load.
        SetValueParametersFromControl("", "", "")
        strValueParameters = GetWhereClause(pstrUsID, pstrExch, pstrToken)
        ' checkForFilter decides whether this record belongs in the current view. Records it
        ' rejects change nothing and are only logged.
        If checkForFilter(pobjRecordHelper) Then

            strLastFullData = ""
            Try
                Dim lblnExchFlag As Boolean = False
                Dim lblnDefaultExchFlag As Boolean = False
                Dim lintUpdateCounter As Short = 0
                ' An empty or one-row list is not updated row by row. The record is inserted into
                ' the tables with type "82", the list is rebuilt in full, and an open message is
                ' sent for token^exchange^field 6 of the record before row 0 is redrawn.
                If ctlInheritedList.GetItemCount <= 1 Then
                    gfrmMDIMain.insertDataIntoTables(pstrData, "82")

                    mobjNetPositionScreen.ProcessHeaderData(strValueParameters, Nothing)
                    strLastFullData = mobjNetPositionScreen.FullData
                    lobjBroadRefRecordHelper = New RecordSplitter.RecordHelper(strLastFullData)
                    ctlInheritedList.SetMessage(lobjBroadRefRecordHelper)
                    Dim mobjRecordHelper As New RecordSplitter.RecordHelper(pstrData)
                    SendOpenMsgForNewRecord(pstrToken & "^" & pstrExch & "^" & mobjRecordHelper.getField(0, 6), "", "")
                    mobjRecordHelper = Nothing
                    ctlInheritedList.RefreshRow(0)
                Else
                    ' With rows present, ReCalculateValues first runs with False and the result is
                    ' applied through addUpdEntryForZALRORO. If the counter comes back as 2, a
                    ' second pass with True is applied the same way.
                    Dim lobjRecordHelper As RecordSplitter.RecordHelper = ReCalculateValues(pstrData, False, lintUpdateCounter)
                    mobjNetPositionScreen.ProcessHeaderData(strValueParameters, lobjRecordHelper)
                    strLastFullData = mobjNetPositionScreen.FullData
                    addUpdEntryForZALRORO(strLastFullData, pstrUsID, pstrExch, pstrToken, pstrData, strValueParameters, 1)
                    If lintUpdateCounter = 2 Then
                        lobjRecordHelper = ReCalculateValues(pstrData, True, lintUpdateCounter)
                        mobjNetPositionScreen.ProcessHeaderData(strValueParameters, lobjRecordHelper)
                        strLastFullData = mobjNetPositionScreen.FullData
                        addUpdEntryForZALRORO(strLastFullData, pstrUsID, pstrExch, pstrToken, pstrData, strValueParameters, 1)
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in NetPosition Refresh for " & pstrData & ex.Message)
            End Try
        Else
            ' The first seven filter values and the delivery type are logged, so a record that was
            ' rejected can be checked against the active filter.
            Logger.WriteLog("Else of checkForFilter ;filter in Net Position " & pstrData)
            Logger.WriteLog("Filter 1" & mstrFilterParam(0))
            Logger.WriteLog("Filter 2" & mstrFilterParam(1))
            Logger.WriteLog("Filter 3" & mstrFilterParam(2))
            Logger.WriteLog("Filter 4" & mstrFilterParam(3))
            Logger.WriteLog("Filter 5" & mstrFilterParam(4))
            Logger.WriteLog("Filter 6" & mstrFilterParam(5))
            Logger.WriteLog("Filter 7" & mstrFilterParam(6))
            Logger.WriteLog("DeliveryType " & UCase(scNetPosition.SelectDay))
        End If
    End Sub

#End Region

End Class
