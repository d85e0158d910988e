' Applies a server push of one net-position record to the form, either to the visible list or to
' an in-memory hash, and removes list rows by unique id. AutoRefreshForServer reads the message
' code from the raw data, rebuilds the row through ReCalculateValues and getDataString, and routes
' it to addUpdEntry or UpdateInMemoryHashOnAutoRefresh depending on whether the list has rows and
' whether checkForFilter accepts the record. When a list update fails it fetches the row
' synchronously from the servlet and sends an open message for it. RemoveRow shares
' lintuniqueIndex and lintItemPos with the rest of the class, and clearGlobals zeroes the running
' total fields.
Imports RecordSplitter
Imports Constants
Imports Infrastructure

Partial Public Class frmListNetPosition
    Inherits [GUI].cmpForm
    Implements IBaseForm


    ''' <summary>
    ''' pstrData is the raw pushed record that gets recalculated, while pobjRecordHelper is only
    ''' used for the filter check and for its unique id (field 6) and client id (field 5).
    ''' </summary>
    Private Sub AutoRefreshForServer(ByVal pstrUsID As String, _
           ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, _
           ByVal pstrData As String)

        Dim lblnIsInFilter As Boolean = False


        ' The controls are read into the id, exchange and token parameters before filtering, and
        ' again before each servlet fetch further down.
        SetValueParametersFromControl(pstrUsID, pstrExch, pstrToken)

        lblnIsInFilter = checkForFilter(pobjRecordHelper)
        If lblnIsInFilter = True Then
            lblnIsInFilter = True
        Else
            lblnIsInFilter = False
            ' Logs the seven filter values and the day selection, so a record skipped by the
            ' filter can be compared with the filter state at that moment.
            Logger.WriteLog("By passed filter in Net Position for ." & pstrData)
            Logger.WriteLog("Filter 1" & mstrFilterParam(0))
            Logger.WriteLog("Filter 2" & mstrFilterParam(1))
            Logger.WriteLog("Filter 3" & mstrFilterParam(2))
            Logger.WriteLog("Filter 4" & mstrFilterParam(3))
            Logger.WriteLog("Filter 5" & mstrFilterParam(4))
            Logger.WriteLog("Filter 6" & mstrFilterParam(5))
            Logger.WriteLog("Filter 7" & mstrFilterParam(6))
            Logger.WriteLog("DeliveryType " & UCase(scNetPosition.SelectDay))
        End If

        Dim lstrAddUpdEntry As String = ""

        Try

            Dim lblnIsAddUpdEntrySuccess As Boolean
            Dim lblnIsNewRecord As Boolean
            Dim lintBoardLotQuantityOld As Short


            Dim lobjRecordHelper As RecordHelper
            Dim lintMessageCode As Integer

            lblnIsAddUpdEntrySuccess = False
            lblnIsNewRecord = False
            ' Starts at 0 and is passed to every ReCalculateValues call. Later branches test it
            ' for 2, which triggers a second pass with True, and for 1, which triggers the
            ' unique-id flip for codes 182 and 192.
            lintBoardLotQuantityOld = 0

            lobjRecordHelper = New RecordHelper(pstrData)

            ' The message code is the first field of the first record. Codes 82 and 182 belong to
            ' the non-aggregated path and 92 and 192 to the aggregated one.
            lintMessageCode = CInt(lobjRecordHelper.getField(0, 0))

            ' This branch runs when the list has no rows under either count, so updates go to the
            ' hash rather than to the list.
            If ctlInheritedList.GetItemCount() <= 0 AndAlso ctlInheritedList.GetItemCountNew() = 0 Then

                ' Without interop every code passes. With interop, 82 or 182 pass only when
                ' mintAggregateData is not 3 and the report is not "Consolidated Summary", and 92
                ' or 192 pass only when both hold. For example, interop with mintAggregateData =
                ' 3, "Consolidated Summary" and code 82 matches neither clause, so the record is
                ' dropped.
                If (gblnIsInterOp = False OrElse (mintAggregateData <> 3 AndAlso cboReportType.Text.Trim() <> "Consolidated Summary" AndAlso (lintMessageCode = 82 OrElse lintMessageCode = 182))) OrElse (mintAggregateData = 3 AndAlso (lintMessageCode = 92 OrElse lintMessageCode = 192) AndAlso cboReportType.Text.Trim() = "Consolidated Summary" AndAlso gblnIsInterOp = True) Then
                    If lblnIsInFilter = True Then
                        Dim lstrUniqueId As String
                        Dim lstrClientId As String
                        Dim lobjMemoryRecord As RecordSplitter.RecordHelper
                        lstrUniqueId = pobjRecordHelper.getField(0, 6)
                        lstrClientId = pobjRecordHelper.getField(0, 5)
                        lobjMemoryRecord = ReCalculateValues(pstrData, False, lintBoardLotQuantityOld)
                        lstrAddUpdEntry = getDataString(lobjMemoryRecord)
                        UpdateInMemoryHashOnAutoRefresh(lstrAddUpdEntry)
                        ' Reads back the merged entry keyed by token, exchange, unique id and
                        ' client id. Here it is only logged and never added to the empty list.
                        lstrAddUpdEntry = FetchDataFromMemoryHash(pstrToken, pstrExch, lstrUniqueId, lstrClientId)
                        Logger.WriteLog("AutoRefreshForServer ctlInheritedList.GetItemCount <= 0 " & lstrAddUpdEntry)
                        If lintBoardLotQuantityOld = 2 Then
                            Dim lobjMemoryRecordChanged As RecordSplitter.RecordHelper
                            ' The second recalculation with True writes another entry into the
                            ' hash when the first pass left the value at 2.
                            lobjMemoryRecordChanged = ReCalculateValues(pstrData, True, lintBoardLotQuantityOld)
                            lstrAddUpdEntry = getDataString(lobjMemoryRecordChanged)
                            UpdateInMemoryHashOnAutoRefresh(lstrAddUpdEntry)
                            lstrAddUpdEntry = FetchDataFromMemoryHash(pstrToken, pstrExch, lstrUniqueId, lstrClientId)
                        End If
                        Logger.WriteLog("AutoRefreshForServer ctlInheritedList.GetItemCount <= 0 " & lstrAddUpdEntry)
                    Else
                        ' Records outside the filter still reach the hash, but they are not read
                        ' back.
                        Dim lobjHashRecord As RecordSplitter.RecordHelper
                        lobjHashRecord = ReCalculateValues(pstrData, False, lintBoardLotQuantityOld)
                        lstrAddUpdEntry = getDataString(lobjHashRecord)
                        UpdateInMemoryHashOnAutoRefresh(lstrAddUpdEntry)
                        If lintBoardLotQuantityOld = 2 Then
                            Dim lobjHashRecordChanged As RecordSplitter.RecordHelper
                            lobjHashRecordChanged = ReCalculateValues(pstrData, True, lintBoardLotQuantityOld)
                            lstrAddUpdEntry = getDataString(lobjHashRecordChanged)
                            UpdateInMemoryHashOnAutoRefresh(lstrAddUpdEntry)
                        End If
                    End If
                End If

            Else

                ' Same code gating as the empty-list case, without the report-type check.
                If (gblnIsInterOp = False OrElse (mintAggregateData <> 3 AndAlso (lintMessageCode = 82 OrElse lintMessageCode = 182))) OrElse (mintAggregateData = 3 AndAlso (lintMessageCode = 92 OrElse lintMessageCode = 192) AndAlso gblnIsInterOp = True) Then

                    Dim lobjNetpositionRecord As RecordSplitter.RecordHelper
                    lobjNetpositionRecord = ReCalculateValues(pstrData, False, lintBoardLotQuantityOld)
                    lstrAddUpdEntry = getDataString(lobjNetpositionRecord)
                    If lblnIsInFilter = True Then
                        ' The Boolean result of addUpdEntry decides whether the servlet fallback
                        ' below runs.
                        lblnIsAddUpdEntrySuccess = addUpdEntry(lstrAddUpdEntry, pstrUsID, pstrExch, pstrToken, False, 1)
                    Else
                        ' When this user-type condition holds, the record counts as handled after
                        ' the hash update, so neither fallback branch runs for it.
                        If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse Not gblnIsAdminMenu OrElse gbAllInMemory) Then
                            lblnIsAddUpdEntrySuccess = True
                            UpdateInMemoryHashOnAutoRefresh(lstrAddUpdEntry)
                        End If
                    End If


                    ' Fallback for an in-filter record the list could not take. It fetches the
                    ' full row keyed "UsID^Exch^Token", adds it with flags True and 2, then sends
                    ' an open message keyed "Token^Exch^UniqueId". The two keys use a different
                    ' field order.
                    If lblnIsInFilter = True AndAlso lblnIsAddUpdEntrySuccess = False Then


                        SetValueParametersFromControl(pstrUsID, pstrExch, pstrToken)
                        lstrAddUpdEntry = GetDataFromServletBySync(pstrUsID & "^" & pstrExch & "^" & pstrToken)
                        addUpdEntry(lstrAddUpdEntry, pstrUsID, pstrExch, pstrToken, True, 2)
                        Dim NewUnqID As String
                        NewUnqID = pobjRecordHelper.getField(0, 6)

                        SendOpenMsgForNewRecord(pstrToken & "^" & pstrExch & "^" & NewUnqID, "", "")


                    ElseIf lblnIsInFilter = False AndAlso lblnIsAddUpdEntrySuccess = False Then

                        ' An out-of-filter record that was not handled above goes to the hash only
                        ' under the same user-type condition.
                        If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse Not gblnIsAdminMenu OrElse gbAllInMemory) Then
                            UpdateInMemoryHashOnAutoRefresh(lstrAddUpdEntry)
                        End If

                    End If


                    ' The second pass for value 2 repeats the add-then-fallback sequence with the
                    ' True recalculation.
                    If lblnIsInFilter = True AndAlso lintBoardLotQuantityOld = 2 Then
                        lobjNetpositionRecord = ReCalculateValues(pstrData, True, lintBoardLotQuantityOld)
                        lstrAddUpdEntry = getDataString(lobjNetpositionRecord)

                        lblnIsAddUpdEntrySuccess = addUpdEntry(lstrAddUpdEntry, pstrUsID, pstrExch, pstrToken, False, 1)

                        If lblnIsAddUpdEntrySuccess = False Then
                            SetValueParametersFromControl(pstrUsID, pstrExch, pstrToken)
                            lstrAddUpdEntry = GetDataFromServletBySync(pstrUsID & "^" & pstrExch & "^" & pstrToken)
                            addUpdEntry(lstrAddUpdEntry, pstrUsID, pstrExch, pstrToken, True, 2)
                            Dim NewUnqID As String
                            NewUnqID = pobjRecordHelper.getField(0, 6)

                            SendOpenMsgForNewRecord(pstrToken & "^" & pstrExch & "^" & NewUnqID, "", "")
                        End If


                    ElseIf lblnIsInFilter = False AndAlso lintBoardLotQuantityOld = 2 Then
                        If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse Not gblnIsAdminMenu OrElse gbAllInMemory) Then
                            Dim lobjNetpositionRecord1 As RecordSplitter.RecordHelper
                            lobjNetpositionRecord1 = ReCalculateValues(pstrData, True, lintBoardLotQuantityOld)
                            lstrAddUpdEntry = getDataString(lobjNetpositionRecord1)
                            UpdateInMemoryHashOnAutoRefresh(lstrAddUpdEntry)
                        End If
                    ElseIf lintBoardLotQuantityOld = 1 Then
                        ' Only codes 182 and 192 go further when the value is 1. Other codes end
                        ' here.
                        Select Case lintMessageCode
                            Case 182, 192
                                mobjNetPosColHeaders = ctlInheritedList.GetColumnHeaders
                                Dim HeaderStr As String
                                HeaderStr = Join(mobjNetPosColHeaders, "|")
                                HeaderStr = HeaderStr & "~"
                                Dim RStr, StrData As String
                                RStr = ""
                                StrData = lstrAddUpdEntry
                                ' The text after the last "~" is the data part, so "H1|H2~a|b"
                                ' yields "a|b". If there is no "~", LastIndexOf returns -1 and the
                                ' whole string is taken.
                                Dim intIndex As Integer = StrData.LastIndexOf("~")
                                Dim strReplaceStr As String = StrData.Substring(intIndex + 1, StrData.Length - (intIndex + 1))
                                RStr = HeaderStr & strReplaceStr
                                Dim obj As RecordHelper = New RecordHelper(RStr)
                                Dim strHeader As String
                                strHeader = ""
                                lobjBroadRefRecordHelper = New RecordHelper(lstrAddUpdEntry)
                                ' Skipped when the first field equals 1. CDbl throws on
                                ' non-numeric text, and that is caught and logged at the end of
                                ' the method.
                                If Not CDbl(lobjBroadRefRecordHelper.getField(0, 0)) = 1 Then
                                    If lobjBroadRefRecordHelper.numberOfRecords > 5 Then


                                        ' -999 means no unique-id column is known. Otherwise the
                                        ' id is read from record 5 at that column.
                                        If lintuniqueIndex <> -999 Then
                                            strHeader = CType(lobjBroadRefRecordHelper.getField(5, lintuniqueIndex), String)

                                            Dim i As Integer = -1
                                            ' "N" is checked first, and Replace changes every
                                            ' occurrence in the id, not just one. For example,
                                            ' "AB1N" becomes "AB1Y", and "NSEN" becomes "YSEY".
                                            i = strHeader.IndexOf("N")
                                            If i <> -1 Then

                                                strHeader = strHeader.Replace("N", "Y")

                                            Else
                                                i = strHeader.IndexOf("Y")
                                                If i <> -1 Then

                                                    strHeader = strHeader.Replace("Y", "N")

                                                End If

                                            End If
                                        End If
                                    End If
                                End If

                                ' Stays empty when any guard above failed. Otherwise the row with
                                ' the flipped id is removed from the list and the hash receives
                                ' "D^" plus that id, "~" and the data part.
                                If Not strHeader = "" Then
                                    RemoveRow(strHeader)
                                    strHeader = "D^" & strHeader & "~" & strReplaceStr
                                    UpdateInMemoryHashOnAutoRefresh(strHeader)
                                End If

                        End Select

                    End If
                End If
            End If

        Catch ex As Exception
            ' Every failure in the method, including bad numeric fields, ends here, so the push is
            ' silently dropped apart from this log line.
            Logger.WriteLog("Error in NetPosition Refresh for " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns False for an empty id, when no row matches, or when the search itself throws.
    ''' </summary>
    Private Function RemoveRow(ByVal UniqueId As String) As Boolean
        Dim lblnRemoved As Boolean
        Try
            lblnRemoved = False

            If UniqueId = "" Then Return False

            ' The match position is kept in the shared field lintItemPos, which stays set after
            ' the call. lintuniqueIndex selects the id column being searched.
            lintItemPos = ctlInheritedList.FindTextMatchInRange(UniqueId, 0, lintuniqueIndex, False)

            If lintItemPos > -1 Then
                ' The flag is set before RemoveObjectAt runs, so if that call throws the function
                ' still returns True.
                lblnRemoved = True
                ctlInheritedList.RemoveObjectAt(lintItemPos)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in NetPosition RemoveRow " & ex.Message)
        End Try

        Return lblnRemoved
    End Function
    ''' <summary>
    ''' Zeroes every running total, so any code that adds into these fields starts again from zero
    ''' after this call.
    ''' </summary>
    Private Sub clearGlobals()


        mlngBuyQty = 0
        mlngSellQty = 0
        mdblBuyVal = 0
        mdblSellVal = 0
        mdblAvgBprice = 0
        mdblAvgSPrice = 0
        mlngBroadLot = 0
        mlngBuytrdlmtQty = 0
        mlngSelltrdlmtQty = 0
        mdblPL = 0
        mSdNetAmnt = 0
        mSdNetQty = 0

        ' The Cf group: value, price and quantity.
        mdblCFVal = 0
        mdblCfApr = 0
        mlngCfQty = 0

        ' The TDY group, including its own profit figure separate from mdblPL.
        mdblTDYVal = 0
        mdblTDYApr = 0
        mlngTDYQty = 0
        mdblTDYPL = 0
    End Sub

End Class
