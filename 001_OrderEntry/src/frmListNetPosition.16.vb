' Applies a net-position broadcast message to the list control `ctlInheritedList` and reports
' positions held in memory. addUpdEntry parses the message with RecordSplitter.RecordHelper and
' takes the ISIN from the key of the first data row. If the list is empty it loads the whole
' message at once; otherwise it merges each data row into a visible row, a row found with the
' search flag True (logged as background), or a newly inserted row. The work runs under a SyncLock
' on the list and shares form-level state (column indexes, lintItemPos, lintActualRecCnt,
' lblnFound, the totals variables) with helpers such as CalculateTotals and
' FetchLTPandCalculateMTMPL. GetHashCountForToken counts the entries stored in gNetPosMap for one
' token, exchange and market.
Imports Infrastructure

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm
#Region "Private variables"
#End Region
#Region "  New List Item Addition "
    ''' <summary>
    ''' Returns True when at least one row was loaded, merged or inserted, and False on an early
    ''' exit or an exception. Record 0 is a header: field 0 is the broadcast type, field 3 the
    ''' column count and field 4 the record count. Data rows start at record 5, and
    ''' pintMinusRecCntBy trims the trailing records. For example, 9 records with the default 2
    ''' gives rows 5 to 7.
    ''' </summary>
    Private Function addUpdEntry(ByVal pstrMessage As String, ByVal pstrusId As String, ByVal pstrExch As String, ByVal pstrToken As String, Optional ByVal pblnIsNewRecord As Boolean = False, Optional ByVal pintMinusRecCntBy As Short = 2) As Boolean
        addUpdEntry = False
        Dim lstrISIN As String = ""
        Dim lintNoOfRecords As Integer
        Dim lstrMarket As String
        Dim lstrMarket_Value As String
        Dim lstrInstrumentCode As String
        Dim lobjUtilityScriptDetail As Utilities.IScript
        Dim lobjUtilityScriptDetailEGR As Utilities.IScript
        Dim lintNoOfRecordsForSubView As Integer
        Dim lintPos As Integer
        Dim lintCnt_1 As Short
        Dim lblnIsBFFound As Boolean
        Dim lintPosition As Short
        Dim lintItemPosBF As Integer
        Dim lstrBQty As String
        Dim lstrSQty As String
        Dim lstrCFQty As String
        Dim lstrBQtyTotal As String
        Dim lstrSQtyTotal As String
        Dim lstrCFQtyTotal As String
        Dim lintClientPos As Short
        Try
            ' Serializes every update that touches the list, so two broadcasts cannot interleave
            ' row edits.
            SyncLock ctlInheritedList
                ' The filtering handler is detached so that the many cell edits below do not raise
                ' ItemsChanged one by one. It is attached again after the merge and in the outer
                ' Finally.
                If ctlInheritedList.Filtered = True Then
                    RemoveHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
                End If
                lobjBroadRefRecordHelper = New RecordSplitter.RecordHelper(pstrMessage)
                Dim lstrBroadCastType As String = lobjBroadRefRecordHelper.getField(0, 0)
                ' Messages whose header type is 1 are ignored. Exit Function still runs the outer
                ' Finally, which restores the handler removed above.
                If lstrBroadCastType = 1 Then Exit Function
                ' With fewer than 5 records there is no data row at index 5 to read.
                If lobjBroadRefRecordHelper.numberOfRecords() < 5 Then Exit Function 'Just make sure there is at least one row available
                Dim lstrUniqueKeyValue As String = ""
                ' -999 marks a missing unique-key column; in that case no ISIN lookup is done and
                ' lstrISIN keeps its initial value.
                If lintuniqueIndex <> -999 Then
                    lstrUniqueKeyValue = lobjBroadRefRecordHelper.getField(5, lintuniqueIndex)
                    ' Swapping ^ for ~ lets RecordHelper split the key so that each part becomes
                    ' its own record, read below as field 0 of records 0, 1 and 2.
                    Dim lstrUniqueKeyValue_2 As String = lstrUniqueKeyValue.Replace("^", "~")
                    Dim lrecHelperToRetrieveMktSymbolToken As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(lstrUniqueKeyValue_2)
                    lstrMarket_Value = lrecHelperToRetrieveMktSymbolToken.getField(2, 0)
                    lstrMarket = lrecHelperToRetrieveMktSymbolToken.getField(1, 0)
                    lstrInstrumentCode = lrecHelperToRetrieveMktSymbolToken.getField(0, 0)

                    ' Only in interop mode with aggregate setting 3 is market "9" handled as ZALVITRO,
                    ' so the ZALVITRO security type supplies the ISIN.
                    If gblnIsInterOp AndAlso mintAggregateData = 3 Then
                        If lstrMarket = "9" Then
                            lstrMarket = Constants.General.EX_ZALVITRO_VALUE
                        End If
                    End If

                    ' The ISIN comes from the first data row (record 5) only, yet it is written to
                    ' every row this message touches. An EGR instrument gets an ISIN only on ZALVITRO.
                    ' Otherwise, or when no script is found, it stays empty.
                    If lstrMarket_Value = Constants.General.MKT_EQUITY_VALUE Then
                        ' CInt and CLng throw on non-numeric key parts. The outer Catch then logs
                        ' the error and the function returns False without touching any rows.
                        lobjUtilityScriptDetail = gobjUtilityScript.GetScript(CInt(lstrMarket), CLng(lstrInstrumentCode), CInt(lstrMarket_Value))
                        If Not lobjUtilityScriptDetail Is Nothing Then
                            If lstrMarket = Constants.General.EX_ZALVITRO_VALUE Then
                                lstrISIN = CType(lobjUtilityScriptDetail, Utilities.ZALVITROSecurity).ISIN
                            Else
                                lstrISIN = CType(lobjUtilityScriptDetail, Utilities.NSESecurity).ISIN
                            End If
                        End If
                    ElseIf lstrMarket_Value = Constants.General.MKT_EGR_VALUE Then
                        lobjUtilityScriptDetailEGR = gobjUtilityScript.GetScript(CInt(lstrMarket), CLng(lstrInstrumentCode), CInt(lstrMarket_Value))
                        If Not lobjUtilityScriptDetailEGR Is Nothing Then
                            If lstrMarket = Constants.General.EX_ZALVITRO_VALUE Then
                                lstrISIN = CType(lobjUtilityScriptDetailEGR, Utilities.BSEEGR).ISIN
                            End If
                        End If
                    End If

                End If

                ' First load path. The whole message goes to SetMessage and the ISIN is written to
                ' row 0 only. This path is skipped while a filter is being applied, so that rows
                ' are merged instead.
                If ctlInheritedList.GetItemCount() < 1 AndAlso (Not ctlInheritedList.IsFiltering) Then
                    ctlInheritedList.SetMessage(lobjBroadRefRecordHelper)
                    If lintISINIndx <> -999 Then
                        ctlInheritedList.SetModifiedValueToRecord(lstrISIN, 0, lintISINIndx, False, False)
                    End If
                    If mobjNetPosColHeaders Is Nothing Then
                        mobjNetPosColHeaders = ctlInheritedList.GetColumnHeaders()
                    End If
                    addUpdEntry = True
                    ' The in-memory hash is refreshed only for these login conditions. The record
                    ' count it uses comes from header field 4.
                    If gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse Not gblnIsAdminMenu OrElse gbAllInMemory) Then
                        lintNoOfRecords = CInt(lobjBroadRefRecordHelper.getField(0, 4))
                        UpdateInMemoryHash(lintNoOfRecords, lobjBroadRefRecordHelper.GetActualData()) 'Update in memory hash 
                        Logger.WriteLog("frmListNetPosition addUpdEntry : NoOfRecords " & lintNoOfRecords)
                    End If

                    ReCalculateTotals()
                Else
                    ' Merge path for a list that already has rows. SuspendLayout and BeginUpdate
                    ' are paired with EndUpdate and ResumeLayout after the inner Try, so the list
                    ' is restored even when a row fails.
                    lintPos = 0
                    ctlInheritedList.SuspendLayout() 'Do the necessary changes in the list view to remove flickering.
                    ctlInheritedList.BeginUpdate()
                    Try
                        InitializeColumnIndexes()
                        lintPos = ctlInheritedList.GetItemCount() - 1
                        lintItemPos = 0
                        ' The last data-row index, for example 9 records minus 2 gives 7. If there
                        ' are fewer rows than the trim removes, the loop below does not run.
                        lintActualRecCnt = CShort(lobjBroadRefRecordHelper.numberOfRecords() - pintMinusRecCntBy)
                        For lintCnt_1 = 5 To lintActualRecCnt
                            'Check whether the key is present in the current view
                            lblnFound = False
                            ' Looks for the row's unique key among the visible rows; -1 means it
                            ' was not found.
                            lintItemPos = CShort(ctlInheritedList.FindTextMatchInRange(lobjBroadRefRecordHelper.getField(lintCnt_1, lintuniqueIndex), 0, lintuniqueIndex, False))

                            If lintItemPos > -1 Then
                                lblnFound = True
                            End If

                            lblnIsBFFound = False
                            If lblnFound Then
                                ' CalculateTotals runs on the row before its cells are overwritten
                                ' (flag True) and again afterwards (flag False), so the totals see
                                ' both the old and the new values.
                                ClearALLTotalVariables()
                                CalculateTotals(lintItemPos, True, False)
                                ' The "00" defaults count as zero when the message has no such
                                ' column, so a row lacking those columns still passes the numeric
                                ' checks below.
                                lstrCFQty = "00"
                                lstrBQty = "00"
                                lstrSQty = "00"

                                With ctlInheritedList
                                    ' Walks every column announced in header field 3. BF columns
                                    ' and CMP/MTM columns are never copied from the message.
                                    For lintPosition = 0 To lobjBroadRefRecordHelper.getField(0, 3) - 1
                                        If lintPosition <> lintBFQtyColIndx AndAlso lintPosition <> lintBFValColIndx AndAlso lintPosition <> lintBFAPRColIndx Then
                                            If lintCMPColIndx <> lintPosition AndAlso lintMTMIndex <> lintPosition AndAlso lintMTMPLIndex <> lintPosition AndAlso lintTDYMTMColIndx <> lintPosition Then
                                                If lintCFQTYColIndx = lintPosition Then
                                                    lstrCFQty = lobjBroadRefRecordHelper.getField(lintCnt_1, lintPosition)
                                                Else
                                                    ' In interop mode with aggregate setting 3 the NSE
                                                    ' CMP/MTM columns are also skipped. In every mode
                                                    ' the ISIN column gets lstrISIN instead of the
                                                    ' message value.
                                                    If (Not gblnIsInterOp AndAlso lintISINIndx <> lintPosition) OrElse _
                                                    (gblnIsInterOp AndAlso mintAggregateData <> 3 AndAlso lintISINIndx <> lintPosition) OrElse _
                                                    (gblnIsInterOp AndAlso mintAggregateData = 3 AndAlso lintCMPColIndx_NSE <> lintPosition AndAlso lintMTMIndex_NSE <> lintPosition AndAlso lintMTMPLIndex_NSE <> lintPosition AndAlso lintTDYMTMNSEColIndx <> lintPosition AndAlso lintISINIndx <> lintPosition) Then
                                                        .SetModifiedValueToRecord(lobjBroadRefRecordHelper.getField(lintCnt_1, lintPosition), lintItemPos, lintPosition, False, False)
                                                        If lintBQTYColIndx = lintPosition Then
                                                            lstrBQty = lobjBroadRefRecordHelper.getField(lintCnt_1, lintPosition)
                                                        ElseIf lintSQTYColIndx = lintPosition Then
                                                            lstrSQty = lobjBroadRefRecordHelper.getField(lintCnt_1, lintPosition)
                                                        End If
                                                    ElseIf lintISINIndx = lintPosition Then
                                                        .SetModifiedValueToRecord(lstrISIN, lintItemPos, lintPosition, False, False)
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next
                                    ' A row whose carry-forward, buy and sell quantities are all
                                    ' zero is marked for removal. For example, CF "0", B "0", S
                                    ' "0" removes the row, while CF "5" keeps it. A non-numeric
                                    ' value also keeps it.
                                    If IsNumeric(lstrCFQty) AndAlso CInt(lstrCFQty) = 0 Then
                                        If IsNumeric(lstrBQty) AndAlso CInt(lstrBQty) = 0 AndAlso IsNumeric(lstrSQty) AndAlso CInt(lstrSQty) = 0 Then
                                            lblnIsBFFound = True
                                        End If
                                    End If
                                End With

                                ' LTP and MTM figures are computed only after the message fields
                                ' are in place, because the calculation reads the updated row.
                                FetchLTPandCalculateMTMPL(pstrToken, pstrExch, lintItemPos, lobjBroadRefRecordHelper, lintCnt_1, False)
                                addUpdEntry = True
                                'Algo to calculate the totals
                                CalculateTotals(lintItemPos, False, False)

                                ' The row is removed only after its totals were recalculated, so
                                ' its values are already counted before it goes.
                                If lblnIsBFFound Then
                                    ctlInheritedList.RemoveObjectAt(lintItemPos)
                                End If

                                Logger.WriteLog("frmNetPosition addUpdEntry **Modified**:Key present in view: " & lobjBroadRefRecordHelper.getField(5, lintuniqueIndex))
                                ' Only a row that stays in the list is refreshed; a removed index
                                ' no longer points to it.
                                If Not lblnIsBFFound AndAlso lintItemPos <> -1 Then
                                    ctlInheritedList.RefreshRow(lintItemPos)
                                End If
                            Else
                                ' Same key search with the final flag True, which the log below
                                ' calls the background; a match is updated through
                                ' SetModifiedValueToRecordNew.
                                lintItemPosBF = ctlInheritedList.FindTextMatchInRange(lobjBroadRefRecordHelper.getField(lintCnt_1, lintuniqueIndex), 0, lintuniqueIndex, True)
                                If lintItemPosBF > -1 Then
                                    lstrCFQtyTotal = "00"
                                    lstrBQtyTotal = "00"
                                    lstrSQtyTotal = "00"
                                    With ctlInheritedList
                                        For lintPosition = 0 To lobjBroadRefRecordHelper.getField(0, 3) - 1
                                            If lintPosition <> lintBFQtyColIndx AndAlso lintPosition <> lintBFValColIndx AndAlso lintPosition <> lintBFAPRColIndx Then
                                                If lintCMPColIndx <> lintPosition AndAlso lintMTMIndex <> lintPosition AndAlso lintMTMPLIndex <> lintPosition AndAlso lintTDYMTMColIndx <> lintPosition Then
                                                    If lintCFQTYColIndx = lintPosition Then
                                                        lstrCFQtyTotal = lobjBroadRefRecordHelper.getField(lintCnt_1, lintPosition)
                                                    Else
                                                        If (Not gblnIsInterOp AndAlso lintISINIndx <> lintPosition) OrElse _
                                                        (gblnIsInterOp AndAlso mintAggregateData <> 3 AndAlso lintISINIndx <> lintPosition) OrElse _
                                                        (gblnIsInterOp AndAlso mintAggregateData = 3 AndAlso lintCMPColIndx_NSE <> lintPosition AndAlso lintMTMIndex_NSE <> lintPosition AndAlso lintMTMPLIndex_NSE <> lintPosition AndAlso lintTDYMTMNSEColIndx <> lintPosition AndAlso lintISINIndx <> lintPosition) Then
                                                            .SetModifiedValueToRecordNew(lobjBroadRefRecordHelper.getField(lintCnt_1, lintPosition), lintItemPosBF, lintPosition, False, False)
                                                            If lintBQTYColIndx = lintPosition Then
                                                                lstrBQtyTotal = lobjBroadRefRecordHelper.getField(lintCnt_1, lintPosition)
                                                            ElseIf lintSQTYColIndx = lintPosition Then
                                                                lstrSQtyTotal = lobjBroadRefRecordHelper.getField(lintCnt_1, lintPosition)
                                                            End If
                                                        ElseIf lintISINIndx = lintPosition Then
                                                            .SetModifiedValueToRecordNew(lstrISIN, lintItemPosBF, lintPosition, False, False)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Next

                                        ' Same all-zero rule as for visible rows, applied to the
                                        ' matched background row.
                                        If IsNumeric(lstrCFQtyTotal) AndAlso CInt(lstrCFQtyTotal) = 0 Then
                                            If IsNumeric(lstrBQtyTotal) AndAlso CInt(lstrBQtyTotal) = 0 AndAlso IsNumeric(lstrSQtyTotal) AndAlso CInt(lstrSQtyTotal) = 0 Then
                                                lblnIsBFFound = True
                                            End If
                                        End If

                                    End With
                                    FetchLTPandCalculateMTMPL(pstrToken, pstrExch, CShort(lintItemPosBF), lobjBroadRefRecordHelper, lintCnt_1, True)
                                    addUpdEntry = True
                                    Logger.WriteLog("frmNetPosition addUpdEntry **Modified**:Key not present in view but present in background: " & lobjBroadRefRecordHelper.getField(5, lintuniqueIndex))
                                    If lblnIsBFFound Then
                                        Logger.WriteLog("frmListNetPosition addUpdEntry : RemoveObjectAt2 at " & CStr(lintItemPos))
                                        ctlInheritedList.RemoveObjectAt(lintItemPosBF)
                                    End If
                                Else
                                    Logger.WriteLog("frmNetPosition addUpdEntry **Inserting**:Key not present in view or background : " & lobjBroadRefRecordHelper.getField(5, lintuniqueIndex))
                                    ' The key exists nowhere, so data row lintCnt_1 is inserted as
                                    ' a new item.
                                    ctlInheritedList.insertItem(lobjBroadRefRecordHelper, lintCnt_1, Nothing)
                                    lintNoOfRecordsForSubView = ctlInheritedList.GetItemCount - 1 - 1
                                    Dim lblnIsInserted As Boolean = False
                                    ' The row is searched again to find where it landed, because
                                    ' the ISIN is written through that index.
                                    lintItemPos = CShort(ctlInheritedList.FindTextMatchInRange(lobjBroadRefRecordHelper.getField(lintCnt_1, lintuniqueIndex), 0, lintuniqueIndex, False))
                                    If lintItemPos > -1 Then
                                        lblnIsInserted = True
                                    End If
                                    If lblnIsInserted AndAlso lintISINIndx <> -999 Then
                                        ctlInheritedList.SetModifiedValueToRecord(lstrISIN, lintItemPos, lintISINIndx, False, False)
                                    End If

                                    ClearALLTotalVariables()
                                    If lblnIsInserted = True Then
                                        CalculateTotals(0, False, True)
                                    End If
                                    ' Scrolls to the top after an insertion.
                                    If ctlInheritedList.Items.Count > 0 Then
                                        ctlInheritedList.Items(0).EnsureVisible()
                                    End If

                                    lintClientPos = -999
                                    ' The list is sorted by client only when a Client column
                                    ' exists at an index above 0 and no filter is being applied.
                                    ' ClearCache runs after the sort, inside its own
                                    ' BeginUpdate/EndUpdate pair.
                                    lintClientPos = CShort(ctlInheritedList.GetColumnIndex("Client"))
                                    If IsNumeric(lintClientPos) AndAlso lintClientPos > 0 Then
                                        If Not ctlInheritedList.IsFiltering Then
                                            ctlInheritedList.BeginUpdate()
                                            Logger.WriteLog("AddUpd: start Sort msg", True)
                                            ctlInheritedList.Sort(ctlInheritedList.Columns(lintClientPos), Windows.Forms.SortOrder.Ascending)
                                            ctlInheritedList.ClearCache()
                                            ctlInheritedList.EndUpdate()
                                            Logger.WriteLog("AddUpd: end Sort msg", True)
                                        End If
                                    End If
                                    AdjustAvgPrcDecimal()
                                    If ctlInheritedList.GetItemCount() > 0 Then
                                        ctlInheritedList.CheckSetNRemoveFocusNSelection(0, ctlInheritedList.SelectedIndices)
                                        ' The totals row index is set to the last item, so it
                                        ' follows the row count after an insert.
                                        ctlInheritedList.RowIndexOfTotals = ctlInheritedList.GetItemCount() - 1
                                    End If
                                    addUpdEntry = True
                                    Dim lstrMkt As String = lobjBroadRefRecordHelper.getField(lintCnt_1, lintMktColIndx)
                                    ' Sends an open message for the new record, keyed as
                                    ' token^exchange^market, with the market taken from the row
                                    ' itself.
                                    SendOpenMsgForNewRecord(pstrToken & "^" & pstrExch & "^" & lstrMkt, "", "")
                                End If
                            End If
                            ' This runs inside the row loop, so the full message is passed to
                            ' UpdateInMemoryHashOnAutoRefresh once per data row, except for calls
                            ' flagged as new records.
                            If gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse Not gblnIsAdminMenu OrElse gbAllInMemory) Then
                                If Not pblnIsNewRecord Then
                                    UpdateInMemoryHashOnAutoRefresh(pstrMessage)
                                End If
                            End If
                        Next
                    Catch ex As Exception
                        Logger.WriteLog("Error in addupdentry " & ex.Message.ToString)
                        addUpdEntry = False
                    Finally
                        ctlInheritedList.stopFlicker = False
                    End Try
                    ctlInheritedList.EndUpdate()
                    ctlInheritedList.ResumeLayout()
                    ' Reattaches the filtering handler that was removed before the merge.
                    If ctlInheritedList.Filtered Then
                        AddHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
                    End If
                End If
            End SyncLock
        Catch ex As Exception
            Logger.WriteLog("Error in addupdentry " & ex.Message.ToString)
            addUpdEntry = False
        Finally
            ' Remove-then-add leaves exactly one subscription, whether the handler was already
            ' reattached above or the function left early.
            If ctlInheritedList.Filtered Then
                RemoveHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
                AddHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns how many entries gNetPosMap holds for the token^exchange^market key, or 0 when none
    ''' exist, the login conditions exclude in-memory data, or the lookup fails.
    ''' </summary>
    Private Function GetHashCountForToken(ByVal pstrToken As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal sClientId As String) As Integer

        ' Only non-administrators outside the admin menu, or with all data in memory, have the
        ' hash; every other login gets 0.
        If gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso (Not gblnIsAdminMenu OrElse gbAllInMemory) Then
            Dim lobjHash As Hashtable
            Dim lintSubKey As Integer = 0
            Dim lstrHashKey As String = ""
            Try
                ' The pipe-joined key is only logged; the map itself is keyed with ^ separators.
                Dim lstrKey As String = pstrToken & "|" & pstrExchangeId & "|" & pstrMarketId
                Logger.WriteLog("In ListNetPosition : FetchDataFromMemoryHash : " & lstrKey)
                ' These are string comparisons, so "0" itself or anything sorting before it
                ' returns 0.
                If pstrToken <= "0" OrElse pstrExchangeId <= "0" OrElse pstrMarketId <= "0" Then
                    Return 0
                Else
                    lstrHashKey = pstrToken & "^" & pstrExchangeId & "^" & pstrMarketId
                    If gNetPosMap.ContainsKey(lstrHashKey) Then
                        lobjHash = CType(gNetPosMap.Item(lstrHashKey), Hashtable)
                        ' The count is the number of entries in the inner Hashtable stored for
                        ' this key. An exception caught below leaves the function returning
                        ' Integer's default of 0.
                        lintSubKey = lobjHash.Count
                    End If
                    Return lintSubKey
                End If
            Catch ex As Exception
            End Try
        Else
            Return 0
        End If
    End Function
#End Region

End Class
