' Fetches net positions from the server with a blocking call, loads the result into the inherited
' list on the UI thread, and takes the status-bar totals from the result's trailing "Total" row.
' When gblnRefreshBooksOnBroadcast is set, the fetch path and the refresh path each parse the
' result and pass start-of-day quantities and amounts for the tail records to StartOfDayPositions.
' OpenNetPosition copies the caller's filters into scNetPosition, or resets them to ALL when
' gblnAlwaysOpenAllInNetPos is set, then lists through ListNetPositions. GetValue answers key-map
' lookups for the selected row. PopulateScripColl turns the selected rows into a de-duplicated
' script collection, which OpenMarketWatch shows in a temporary market watch.
Imports Utilities
Imports RecordSplitter
Imports ContractSelector
Imports Search
Imports GUI
Imports Constants
Imports Downloads
Imports UserConfiguration
Imports System.Threading
Imports MultiLegMW
Imports Infrastructure
Imports LoginBackOfficeIdControl
Imports ZALRORO

Partial Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Returns the raw "ListNetPosition" response built from mstrNameParameters and
    ''' mstrValueParameters. If GetDataFromServer throws, the result stays as the empty string it
    ''' was initialised with.
    ''' </summary>
    Private Function GetDataFromServletBySync(ByVal pstrKey As String) As String
        Dim lstrResult As String = ""
        Try
            lstrResult = GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters, False, Nothing, True, pstrKey)
            'Start of code for sdbs 
            Try
                ' The start-of-day parsing has its own Try, so a malformed response never stops
                ' lstrResult from being returned.
                If gblnRefreshBooksOnBroadcast Then
                    Dim lobjresults As RecordHelper
                    lobjresults = New RecordHelper(lstrResult)
                    ' The header record is record 0. A response whose field 0 is "1", or whose
                    ' field 1 is "NULL", is skipped.
                    If lobjresults.getField(0, 0) <> "1" AndAlso lobjresults.getField(0, 1) <> "NULL" Then
                        ' Header field 2 is the number of tail records to scan. They are processed
                        ' only when the response has at least that many records.
                        If lobjresults.numberOfRecords >= lobjresults.getField(0, 2) Then
                            Dim lintFieldIndexToStore As Int16
                            Dim lintRecLoop As Int32
                            ' Header field 3 plus 4 is the field count a record must have.
                            ' Example: if field 3 is "10", only records of exactly 14 fields are
                            ' used, and their fields 10 to 13 are stored.
                            lintFieldIndexToStore = Convert.ToInt16(lobjresults.getField(0, 3)) + 4
                            ' The loop runs from numberOfRecords minus the tail count up to
                            ' numberOfRecords minus 2, so the last record is never stored.
                            ' Example: 20 records and a tail count of 5 give indices 15 to 18.
                            For lintRecLoop = lobjresults.numberOfRecords - lobjresults.getField(0, 2) To lobjresults.numberOfRecords - 2
                                If lintFieldIndexToStore = lobjresults.getRecord(lintRecLoop).Length Then
                                    ' The user, exchange, market, SELECT and Dealer Id values are
                                    ' looked up by column name. The four quantity/amount values
                                    ' are read by position from the end of the record.
                                    StartOfDayPositions.storeSDBSQtyNAmnt(lobjresults.getFieldByName(lintRecLoop, "USERID", 1), lobjresults.getFieldByName(lintRecLoop, "EXCH", 1), lobjresults.getFieldByName(lintRecLoop, "MKT", 1), lobjresults.getFieldByName(lintRecLoop, "SELECT", 1), lobjresults.getField(lintRecLoop, lintFieldIndexToStore - 4), lobjresults.getField(lintRecLoop, lintFieldIndexToStore - 3), lobjresults.getField(lintRecLoop, lintFieldIndexToStore - 2), lobjresults.getField(lintRecLoop, lintFieldIndexToStore - 1), lobjresults.getFieldByName(lintRecLoop, "Dealer Id", 1), "Y")
                                End If
                            Next
                        End If
                    End If
                End If
            Catch loEx As Exception

            End Try
            'End of Start of Day Brodcast Position code
        Catch ex As Exception
            ' Only a timestamp is logged, not the exception text.
            Logger.WriteLog("ListNetPos_TrdWise: Err While Calling servlet Sync in NetPosition_TradeWise " & Date.Now())
        End Try
        Return lstrResult
    End Function


    'Added to handle multiple servlet requests from Net Position
    Private Sub RefreshForm(ByVal lstrResults As String, ByVal pstrKey As String)

        ' After the list is filled, this is set to Nothing. Only the start-of-day block below
        ' builds it again, so the "Total" row branch can run only when gblnRefreshBooksOnBroadcast
        ' is set; otherwise ReCalculateTotals runs. Calls made before mblnLoadCompleted is set are
        ' ignored.
        Dim pobjDumpVariable As RecordHelper

        'functionality to refresh netpos in seperate thread
        If mblnLoadCompleted Then

            ' When called from a worker thread, the call is re-posted to the UI thread. The worker
            ' then polls every 5 ms until it finishes, and EndInvoke surfaces any exception the
            ' UI-thread call raised.
            If Me.InvokeRequired Then
                ' del_RefreshForm must match this method's (String, String) signature for the
                ' re-posted call.
                Dim d As New del_RefreshForm(AddressOf Me.RefreshForm)
                Dim lobjIAsyncResult As IAsyncResult = Me.BeginInvoke(d, New Object() {lstrResults, pstrKey})

                While Not lobjIAsyncResult.IsCompleted
                    Thread.Sleep(5)
                End While
                Me.EndInvoke(lobjIAsyncResult)
            Else
                'End of functionality to refresh netpos in seperate thread

                Try

                    ' The wait cursor is put back to default both in the failure path and in the
                    ' follow-up block.
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                    ' Locking the form keeps list loading and start-of-day storing from
                    ' interleaving with any other code that locks this form.
                    SyncLock Me

                        Try
                            pobjDumpVariable = New RecordHelper(lstrResults)

                            ' Greek values are applied to the parsed result before the list is
                            ' filled or cleared.
                            SetGreekValueInNetPosition_TradeWise(pobjDumpVariable)

                            ' Uses the same header test as the fetch path, but with And, so both
                            ' header fields are always read.
                            If pobjDumpVariable.getField(0, 0) <> "1" And pobjDumpVariable.getField(0, 1) <> "NULL" Then
                                ctlInheritedList.SetMessage(pobjDumpVariable)
                            Else
                                ' ClearList ignores its argument and simply empties the list
                                ' items.
                                ClearList(pobjDumpVariable)
                            End If
                        Catch ex As Exception
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            MessageBox_Show(Me, ex.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                        End Try
                        ' Each follow-up step sits in one Try, so a failure skips the remaining
                        ' steps silently. Column indexes are rebuilt here before the totals code
                        ' below reads mint...ColIndex.
                        Try
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            pobjDumpVariable = Nothing
                            mblnIsColResized = True
                            InitializeColumnIndexes()
                            EnableDisableButtons(True)
                            ' pobjDumpVariable is Nothing at this point, which is harmless because
                            ' GetLablelNSetFocus does not use its argument.
                            GetLablelNSetFocus(pobjDumpVariable)

                            HideColumnsForCFBFSD()
                            ' With gblnRefreshMTM set, SendCloseMessage runs first and then
                            ' SendOpenMessage.
                            If gblnRefreshMTM Then
                                SendCloseMessage()
                                SendOpenMessage()
                            End If
                            ctlInheritedList.Focus()
                        Catch ex As Exception
                        End Try

                        ' Repeats the start-of-day storing from GetDataFromServletBySync on the
                        ' same response text. It also rebuilds pobjDumpVariable for the totals
                        ' step.
                        Try
                            'Start of code for sdbs 
                            If gblnRefreshBooksOnBroadcast Then
                                pobjDumpVariable = New RecordHelper(lstrResults)
                                If pobjDumpVariable.getField(0, 0) <> "1" AndAlso pobjDumpVariable.getField(0, 1) <> "NULL" Then
                                    If pobjDumpVariable.numberOfRecords >= pobjDumpVariable.getField(0, 2) Then
                                        Dim lintFieldIndexToStore As Int16
                                        Dim lintRecLoop As Int32
                                        lintFieldIndexToStore = Convert.ToInt16(pobjDumpVariable.getField(0, 3)) + 4
                                        For lintRecLoop = pobjDumpVariable.numberOfRecords - pobjDumpVariable.getField(0, 2) To pobjDumpVariable.numberOfRecords - 2
                                            If lintFieldIndexToStore = pobjDumpVariable.getRecord(lintRecLoop).Length Then
                                                StartOfDayPositions.storeSDBSQtyNAmnt(pobjDumpVariable.getFieldByName(lintRecLoop, "USERID", 1), pobjDumpVariable.getFieldByName(lintRecLoop, "EXCH", 1), pobjDumpVariable.getFieldByName(lintRecLoop, "MKT", 1), pobjDumpVariable.getFieldByName(lintRecLoop, "SELECT", 1), pobjDumpVariable.getField(lintRecLoop, lintFieldIndexToStore - 4), pobjDumpVariable.getField(lintRecLoop, lintFieldIndexToStore - 3), pobjDumpVariable.getField(lintRecLoop, lintFieldIndexToStore - 2), pobjDumpVariable.getField(lintRecLoop, lintFieldIndexToStore - 1), pobjDumpVariable.getFieldByName(lintRecLoop, "Dealer Id", 1), "Y")
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        Catch loEx As Exception

                        End Try
                        'End of Start of Day Brodcast Position code 
                    End SyncLock
                    ' Totals are read from the last record when it has more than one field and the
                    ' list is not filtering. In every other case, ReCalculateTotals computes them
                    ' instead.
                    If pobjDumpVariable IsNot Nothing AndAlso pobjDumpVariable.records(pobjDumpVariable.records.Length - 1).Length > 1 AndAlso Not Me.ctlInheritedList.IsFiltering Then
                        Dim lTotalRow As String = ""

                        ' Field 3 of the last record must read "Total" after trimming; otherwise
                        ' the status bar is left unchanged.
                        lTotalRow = pobjDumpVariable.records(pobjDumpVariable.records.Length - 1)(3)
                        If lTotalRow.Trim() = "Total" Then
                            gintTotalRecs = Me.ctlInheritedList.GetItemCount()
                            If mintBuyQtyColIndex >= 0 Then
                                ' Each total is taken only when its column index was found (0 or
                                ' more). The string field is implicitly converted to the global
                                ' numeric value.
                                gdblBuyQty = pobjDumpVariable.records(pobjDumpVariable.records.Length - 1)(mintBuyQtyColIndex)
                            End If
                            If mintBuyValueColIndex >= 0 Then
                                gdblBuyValue = pobjDumpVariable.records(pobjDumpVariable.records.Length - 1)(mintBuyValueColIndex)
                            End If
                            If mintSellQtyColIndex >= 0 Then
                                gdblSellQty = pobjDumpVariable.records(pobjDumpVariable.records.Length - 1)(mintSellQtyColIndex)
                            End If
                            If mintSellValueColIndex >= 0 Then
                                gdblSellValue = pobjDumpVariable.records(pobjDumpVariable.records.Length - 1)(mintSellValueColIndex)
                            End If
                            If mintDayM2MColIndex >= 0 Then
                                gdblNetMTM = pobjDumpVariable.records(pobjDumpVariable.records.Length - 1)(mintDayM2MColIndex)
                            End If
                            Dim ldblTotalMTM As Double = 0.0
                            ldblTotalMTM = gdblNetMTM
                            ' The record count comes from the list's item count, not from the
                            ' response's record count.
                            ShowStatusData(gintTotalRecs, gdblBuyValue, gdblBuyQty, gdblSellValue, gdblSellQty, ldblTotalMTM)
                            ldblTotalMTM = 0
                        End If
                    Else
                        ReCalculateTotals()
                    End If
                Catch ex As Exception
                Finally
                    ' mblnIsServletRefresh is cleared on the UI-thread branch whether or not the
                    ' refresh succeeded.
                    mblnIsServletRefresh = False
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' The argument is unused. Focus and the record count are updated only when the list has items.
    ''' </summary>
    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordHelper)

        If Me.ctlInheritedList.GetItemCount > 0 Then
            FetchStatusData()
        End If
    End Sub

    Private Sub ClearList(ByVal pobjDumpVariable As RecordHelper)
        Me.ctlInheritedList.Items.Clear()
    End Sub

    ''' <summary>
    ''' Cancel and Find are always switched together. AreButtonsDiabled reports True if either one
    ''' is off.
    ''' </summary>
    Private Sub EnableDisableButtons(ByVal pblnEnableButtons As Boolean)
        btnCancel.Enabled = pblnEnableButtons
        btnFind.Enabled = pblnEnableButtons
    End Sub


    ''' <summary>
    ''' Passes the refresh straight to the contract selector.
    ''' </summary>
    Public Sub RefreshControls()
        scNetPosition.RefreshControls()
    End Sub

    Private Function AreButtonsDiabled() As Boolean
        If btnCancel.Enabled = False OrElse btnFind.Enabled = False Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Copies the list's columns into a throwaway ListView. Hidden columns get their widths back,
    ''' and the copy is handed out through the ByRef parameter, so the live list's columns are never
    ''' changed.
    ''' </summary>
    Public Sub GenerateColumnProperties(ByRef pobjColHeader As System.Windows.Forms.ListView.ColumnHeaderCollection)
        Dim llstvList As New ListView
        Dim lobjColHeader As System.Windows.Forms.ColumnHeader
        Dim lobjNewColHeader As System.Windows.Forms.ColumnHeader
        Try
            For Each lobjColHeader In Me.ctlInheritedList.Columns
                llstvList.Columns.Add(New MyColumnHeader(lobjColHeader))
            Next
            For Each lobjColHeader In llstvList.Columns
                ' A zero-width column gets its width back only when mintOriginalColumnWidths holds
                ' a positive value at that index; otherwise it stays 0.
                If lobjColHeader.Width = 0 Then
                    If mintOriginalColumnWidths(lobjColHeader.Index) > 0 Then
                        lobjColHeader.Width = mintOriginalColumnWidths(lobjColHeader.Index)
                    End If
                End If
            Next
            pobjColHeader = llstvList.Columns
            For Each lobjNewColHeader In llstvList.Columns
                ' Each column's text and width are logged after the restore, for every call.
                Logger.WriteLog("NetPosition_TradeWise:" & lobjNewColHeader.Text & " : " & lobjNewColHeader.Width)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' AppSettingsReader.GetValue throws when the key is missing or cannot convert to Boolean. In
    ''' that case the error is logged and mblnRefreshNetPosOnCheckBoxClick keeps its previous value.
    ''' </summary>
    Private Sub SetRefreshOnCheckBoxClick()
        Dim lobjAppsettingsReader As New System.Configuration.AppSettingsReader
        Dim lblnValue As Boolean
        Try
            lblnValue = lobjAppsettingsReader.GetValue("RefreshNetPosOnCheckBoxClick", GetType(System.Boolean))
            If lblnValue = True Then
                mblnRefreshNetPosOnCheckBoxClick = True
            Else
                mblnRefreshNetPosOnCheckBoxClick = False
            End If
        Catch ex As Exception
            Logger.WriteLog("NetPosition_TradeWise. : " & ex.Message)
        Finally
            lobjAppsettingsReader = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Report type text is compared case-insensitively. Any text other than "Detailed", "Client
    ''' Summary" or "Script Summary" falls back to the detailed view ID.
    ''' </summary>
    Private Function GetRecordTypeFilter() As String
        Dim lstrRecordFilter As String = cboReportType.Text.ToUpper()

        If lstrRecordFilter = "Detailed".ToUpper() Then
            Return General.VIEW_VVNETPOSITON_ID
        ElseIf lstrRecordFilter = "Client Summary".ToUpper() Then
            Return General.VIEW_VVCLIENTWISENETPOSITION_ID
        ElseIf lstrRecordFilter = "Script Summary".ToUpper() Then
            Return General.VIEW_VVSCRIPTWISENETPOSITION_ID
        Else
            Return General.VIEW_VVNETPOSITON_ID
        End If
    End Function

    ''' <summary>
    ''' Nothing is returned when the name is blank, when gobjKeyMapController is Nothing, or when
    ''' the base class finds no FormColumnMap for the name. Otherwise ActualColumnName is the list
    ''' column to read.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim lobjVVNetPosition As Object = Nothing
        Dim lobjKeyMapFieldProperty As System.Object
        Dim lblnKeyMapActive As Boolean = False
        Dim lstrColumnName As String = ""

        Try
            If pstrName IsNot Nothing AndAlso pstrName.Trim().Length > 0 Then
                If gobjKeyMapController IsNot Nothing Then
                    lobjKeyMapFieldProperty = MyBase.GetValue(pstrName, "")
                    If lobjKeyMapFieldProperty IsNot Nothing Then
                        lstrColumnName = CType(lobjKeyMapFieldProperty, KeyMaps.FormColumnMap).ActualColumnName
                        lblnKeyMapActive = True
                    End If
                End If
                If lblnKeyMapActive Then
                    Select Case pstrName.Trim().ToUpper()
                        ' KEY is built by calling GetValue again for token, exchange and market.
                        ' Example: "1234", "1" and "2" give "1234^1^2". If any part is blank,
                        ' Nothing is returned.
                        Case KeyMaps.KeyMapConstants.KEY
                            Dim lstrToken As String, lstrExch As String, lstrMkt As String
                            lstrToken = CStr(GetValue(KeyMaps.KeyMapConstants.TOKEN))
                            lstrExch = CStr(GetValue(KeyMaps.KeyMapConstants.EXCHANGE))
                            lstrMkt = CStr(GetValue(KeyMaps.KeyMapConstants.MARKET))
                            If lstrToken IsNot Nothing AndAlso lstrToken.Trim.Length > 0 AndAlso lstrExch IsNot Nothing AndAlso lstrExch.Trim.Length > 0 AndAlso _
                            lstrMkt IsNot Nothing AndAlso lstrMkt.Trim.Length > 0 Then
                                lobjVVNetPosition = lstrToken + "^" + lstrExch + "^" + lstrMkt
                            End If

                        Case "SYMBOL"
                            Try
                                Dim lstrMkt As String = CStr(GetValue(KeyMaps.KeyMapConstants.MARKET))
                                ' For markets that compare greater than MKT_EQUITY_VALUE, the
                                ' symbol comes from the script lookup. For other markets, or when
                                ' the lookup throws, the selected row's mapped column is used.
                                If lstrMkt > Constants.General.MKT_EQUITY_VALUE Then
                                    Dim lobjScript As IScript = gobjUtilityScript.GetScript(GetValue(KeyMaps.KeyMapConstants.EXCHANGE), GetValue(KeyMaps.KeyMapConstants.TOKEN), GetValue(KeyMaps.KeyMapConstants.MARKET))
                                    If lobjScript IsNot Nothing Then
                                        lobjVVNetPosition = lobjScript.Symbol
                                    End If
                                Else
                                    lobjVVNetPosition = Me.ctlInheritedList.GetSelectedValue(lstrColumnName)
                                End If
                            Catch ex As Exception
                                lobjVVNetPosition = Me.ctlInheritedList.GetSelectedValue(lstrColumnName)
                            End Try
                        Case Else
                            ' Any other key-map name reads the mapped column of the selected row.
                            lobjVVNetPosition = Me.ctlInheritedList.GetSelectedValue(lstrColumnName)
                    End Select
                End If

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in NetPosition_TradeWise.GetValue : " & ex.Message)
        End Try

        Return lobjVVNetPosition
    End Function

    ''' <summary>
    ''' Selects and focuses the first row and shows the row count, e.g. "Tot. Recs.= 12".
    ''' </summary>
    Private Sub FetchStatusData()
        Try
            If Me.ctlInheritedList.GetItemCount > 0 Then
                Me.ctlInheritedList.SetFocusNSelection(0, True)
                Me.sbarTotal.Text = "Tot. Recs.= " & Me.ctlInheritedList.GetItemCount
            End If
        Catch ex As Exception
            Logger.WriteLog("ListNetPos_TrdWise :Error in FetchStatusData." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A temporary market watch titled "Net Position" opens only when the list has rows and at
    ''' least one script was resolved.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If Me.ctlInheritedList.GetItemCount > 0 Then
            PopulateScripColl()
            If mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Net Position", mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the Exchange, Segment and Token values of the selected rows as parallel arrays. Index
    ''' i in each array must describe the same row.
    ''' </summary>
    Private Sub PopulateScripColl()
        Dim llstUniqueKey As New ArrayList

        Dim lstrExchange As String
        Dim lstrMarket As String
        Dim lstrToken As String
        Dim lstrNetPosKey As String

        Dim lstrArrExchange() As String = Me.ctlInheritedList.GetAllTheSelectedValues("Exchange")
        Dim lstrArrMarket() As String = Me.ctlInheritedList.GetAllTheSelectedValues("Segment")
        Dim lobjScript As IScript
        Dim lstrArrToken() As String = Me.ctlInheritedList.GetAllTheSelectedValues("Token")
        Dim lintCtr As Integer

        ' The collection is replaced on each call, so an early exit leaves it empty and
        ' OpenMarketWatch opens nothing.
        mobjScripColl = New ScriptCollection

        ' A Nothing first entry in any array is taken to mean that column is not shown. The user
        ' is asked to add those columns and nothing is collected.
        If lstrArrExchange(0) Is Nothing OrElse lstrArrMarket(0) Is Nothing OrElse _
                                      lstrArrToken(0) Is Nothing Then
            MessageBox_Show(Me, "Please select Exchange,Market and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The loop length comes from the exchange array. Rows with a blank exchange, segment or
        ' token are skipped.
        For lintCtr = 0 To lstrArrExchange.Length - 1
            If lstrArrExchange(lintCtr).Trim.Length > 0 AndAlso lstrArrMarket(lintCtr).Trim.Length > 0 AndAlso lstrArrToken(lintCtr).Trim.Length > 0 Then
                lstrExchange = lstrArrExchange(lintCtr)
                lstrMarket = lstrArrMarket(lintCtr)

                lstrToken = lstrArrToken(lintCtr)
                lstrNetPosKey = lstrToken + "^" + lstrExchange + "^" + lstrMarket
                ' Duplicate contracts are dropped using the token^exchange^market key. Example:
                ' two selected rows keyed "1234^1^2" add only one script.
                If Not llstUniqueKey.Contains(lstrNetPosKey) Then
                    llstUniqueKey.Add(lstrNetPosKey)
                    ' Contracts the script lookup cannot resolve are left out without a message.
                    lobjScript = gobjUtilityScript.GetScript(lstrExchange, lstrToken, lstrMarket)
                    If lobjScript IsNot Nothing Then
                        mobjScripColl.Add(lobjScript)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Posts RefreshNetPosition to the UI thread and returns at once without waiting. Posting
    ''' errors are only logged.
    ''' </summary>
    Private Sub HandleNetPositionRefreshAfterPartialDownload()
        Try
            Dim lobjRefreshBook As New RefreshBook(AddressOf RefreshNetPosition)
            Me.BeginInvoke(lobjRefreshBook)
        Catch ex As Exception
            Logger.WriteLog("ListNetPos_TrdWise :Error in HandleNetPositionRefreshAfterPartialDownload " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Relists with control values and the account prefix applied, and with no user, exchange,
    ''' token or record data.
    ''' </summary>
    Private Sub RefreshNetPosition()
        Me.ListNetPositions(True, True, "", "", "", Nothing, "")
    End Sub

    Public Sub OpenNetPosition(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, _
                                                               ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                                                               ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, _
                                                               ByVal pstrAggregate As String, ByVal pstrStatus As String)
        ' When gblnAlwaysOpenAllInNetPos is set, every caller filter is discarded. IDs become "0"
        ' (shown as ALL) and text filters become empty.
        If gblnAlwaysOpenAllInNetPos = True Then
            pstrBackOfficeId = ""
            pstrExchangeId = "0"
            pstrToken = "0"
            pstrMarketId = "0"
            pstrSymbol = ""
            pstrSeries = ""
            pstrSegmentId = "0"
            pstrInstrumentType = ""
            pstrExpiryDate = ""
            pstrStrikePrice = ""
            pstrOptionType = ""
            pstrBuySellIndicator = ""
            pstrIntraDay = ""
            pstrGroup = ""
            pstrBookType = ""
            pstrAggregate = ""
            pstrStatus = ""
        End If
        Dim lobjScript As ContractBase
        SetSymbol = pstrSymbol
        SetSeries = pstrSeries
        ' The ID "0" means ALL. Other IDs are turned into display strings by gobjUtilityEMS.
        If pstrExchangeId = "0" Then
            scNetPosition.selectedExchange = "ALL"
        Else
            scNetPosition.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
        End If

        If pstrMarketId = "0" Then
            scNetPosition.selectedMarket = "ALL"
        Else
            scNetPosition.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
        End If

        If pstrSegmentId = "0" Then
            scNetPosition.selectedSegment = "ALL"
        Else
            scNetPosition.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
        End If

        ' Strike prices of "-0.01" or "-1" are not copied to the selector.
        If pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1" Then
            scNetPosition.SelectedDisplayStrikePrice = pstrStrikePrice
        End If
        scNetPosition.SelectedSymbol = pstrSymbol
        ' Expiry, strike and option type are then reset to empty, so only the script lookup below
        ' can fill them.
        scNetPosition.SelectedDisplayExpiryDate = ""
        scNetPosition.SelectedDisplayStrikePrice = ""
        scNetPosition.SelectedOptionType = ""

        ' The string IDs are compared as numbers. A lookup happens only for exchange > 0, market >
        ' 1 but not 5, and token > 0. Example: the all-"0" defaults skip the lookup.
        If pstrExchangeId > 0 AndAlso pstrMarketId > 1 AndAlso pstrMarketId <> 5 AndAlso pstrToken > 0 Then
            lobjScript = CType(gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId), ContractBase)

            If Not lobjScript Is Nothing Then
                scNetPosition.SelectedDisplayExpiryDate = lobjScript.DisplayExpiryDate
                scNetPosition.SelectedOptionType = lobjScript.OptionType
                If lobjScript.DisplayStrikePrice <> "-0.01" AndAlso lobjScript.DisplayStrikePrice <> "-1" Then
                    scNetPosition.SelectedDisplayStrikePrice = lobjScript.DisplayStrikePrice
                End If
            End If
        End If

        scNetPosition.LoginDetails = gobjUtilityLoginDetails
        ' A Nothing back-office ID is normalised to "" so the Trim call below cannot fail.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If
        scNetPosition.SelectedAccount = pstrBackOfficeId
        ' With no ID, the selector shows the account prefix while pstrBackOfficeId stays "". With
        ' an ID, the value is read back from the selector after it has been assigned.
        If pstrBackOfficeId.Trim.Length = 0 Then
            If BackOffice.AccountPrefix.Trim.Length > 0 Then
                scNetPosition.SelectedAccount = BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = scNetPosition.SelectedAccount
        End If
        ' The selector's expiry, SelectedStrikePrice and option type are passed here, not the raw
        ' expiry and strike price parameters.
        SetListNetPositionValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, scNetPosition.SelectedDisplayExpiryDate, scNetPosition.SelectedStrikePrice, scNetPosition.SelectedOptionType, _
        pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, "")
        Me.Visible = True
        Me.Invalidate()
        ' Lists with pblnGetValuesFromControl False, after SetListNetPositionValues has stored the
        ' filters.
        ListNetPositions(False, True, "", "", "", Nothing, "")
    End Sub
    ''' <summary>
    ''' The key event is ignored. The form opens with every filter at its ALL or empty default.
    ''' </summary>
    Public Sub OpenNetPosition(ByVal pobjEvents As KeyEventArgs)
        OpenNetPosition("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' The selector account is overwritten only when a non-blank account prefix is configured.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix Then
            If BackOffice.AccountPrefix.Trim.Length > 0 Then
                scNetPosition.SelectedAccount = BackOffice.AccountPrefix
            End If
            'End of if statement to set code of back office if prefix only is set
        End If
    End Sub

    ''' <summary>
    ''' Passes all arguments unchanged to ListNetPosition.
    ''' </summary>
    Public Sub ListNetPositions(Optional ByVal pblnGetValuesFromControl As Boolean = True, _
        Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrUsID As String = "", Optional ByVal pstrExch As String = "", _
        Optional ByVal pstrToken As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing, Optional ByVal pstrData As String = "")
        ListNetPosition(pblnGetValuesFromControl, pblnSetPrefix, pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
    End Sub

End Class
