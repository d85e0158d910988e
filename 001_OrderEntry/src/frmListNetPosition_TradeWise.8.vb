' Filters trade-wise net position records against the form's filter slots, opens and closes
' market-by-price subscriptions for the selected rows, and recomputes mark-to-market values as
' price broadcasts arrive. Broadcasts pass through UpdateMTM and UpdateUnique_MTM into a
' synchronized pending table keyed by caret-joined fields, and a worker thread started by
' InitializeCMP_AsynchOperation drains it onto the UI thread through RefreshMTM. SendOpenMessage
' fills mobjTotalTokenColl, which RefreshMTM uses to ignore unsubscribed scrips and
' SendCloseMessage walks before setting it to Nothing. So broadcasts only update rows between an
' open call and the matching close call. RefreshMTM keeps the shared gdblNetMTM total in step by
' swapping each row's old day M2M for its new one.
Imports System.Net.Sockets
Imports MKT.BusinessLogic
Imports System.Threading
Imports GUI.cmpLabel
Imports System.Text
Imports Utilities.SharedMethods
Imports InheritedList
Imports GUI
Imports Infrastructure

Partial Public Class frmListNetPosition_TradeWise
    Inherits cmpForm
    Implements IBaseForm



    ''' <summary>
    ''' Starts at True and lets each filter slot that fails clear the flag, so a record passes only
    ''' when every active filter accepts it. An exception returns whatever was decided before the
    ''' failing step.
    ''' </summary>
    Private Function checkForFilter(ByRef pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean
        Dim blnReturnValue As Boolean = True
        Dim strUserId As String = ""
        Dim strExchangeId As String = ""
        Dim strExchange As String = ""
        Dim strSegmentId As String = ""
        Dim strSegment As String = ""
        Dim strMarketId As String = ""
        Dim strDealer As String = ""

        Try

            strExchange = pobjRecordHelper.getField(0, 3).Trim().ToUpper
            strExchangeId = modMDI.gobjUtilityEMS.GetExchangeId(strExchange)

            strSegment = pobjRecordHelper.getField(0, 5).Trim

            strSegmentId = modMDI.gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim)
            ' The market id comes from the segment id plus field 35, and it decides whether the
            ' dealer checks run and whether slot 2 needs an exact match or a substring match.
            strMarketId = modMDI.gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(strSegmentId, pobjRecordHelper.getField(0, 35).Trim)
            strDealer = pobjRecordHelper.getField(0, LVCF_ORDER).Trim
            strUserId = pobjRecordHelper.getField(0, 17).Trim


            ' Slot 0 filters on exchange. Nothing, blank or "ALL" in any case lets every record
            ' through. Otherwise field 3 must match after trimming and uppercasing, so a filter of
            ' " ex " matches a record holding "EX".
            If mstrFilterParam(0) IsNot Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 AndAlso _
                    Not UCase(mstrFilterParam(0)) = "ALL" AndAlso Not strExchange = mstrFilterParam(0).Trim.ToUpper Then
                blnReturnValue = False
            End If

            ' The dealer checks in slot 1 are skipped entirely for SLB market records.
            If Not strMarketId = Constants.General.MKT_SLB_VALUE Then
                ' For employee logins, a record is rejected when a non-blank slot 1 differs from
                ' the LVCF_ORDER field. It is also rejected when field 17 is not the logged-in id,
                ' and that check applies even when slot 1 is blank but not Nothing.
                If modMDI.gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_EMPLOYEE Then
                    If mstrFilterParam(1) IsNot Nothing AndAlso _
                            ((mstrFilterParam(1).Trim.Length > 0 AndAlso Not pobjRecordHelper.getField(0, LVCF_ORDER).Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper) OrElse _
                            Not modMDI.glstrLoginId.ToUpper = strUserId.ToUpper) Then
                        blnReturnValue = False
                    End If
                ElseIf mstrFilterParam(1) IsNot Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 AndAlso Not pobjRecordHelper.getField(0, LVCF_ORDER).Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper AndAlso _
                        Not pobjRecordHelper.getField(0, LVCF_ORDER).Trim.ToUpper = "OWN" Then
                    blnReturnValue = False
                End If

            End If

            If mstrFilterParam(2) IsNot Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 Then

                ' Commodity records need field 36 to equal the slot 2 value exactly.
                If strMarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                    If Not pobjRecordHelper.getField(0, 36).Trim.ToUpper = mstrFilterParam(2).Trim.ToUpper Then
                        blnReturnValue = False
                    End If
                Else
                    ' Other markets accept any field 36 that contains the filter text, so a filter
                    ' of "ABC" keeps a record holding "XABCY".
                    If pobjRecordHelper.getField(0, 36).Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1 Then
                        blnReturnValue = False
                    End If
                End If


            End If

            If mstrFilterParam(3) IsNot Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 AndAlso Not pobjRecordHelper.getField(0, 38).Trim.ToUpper = mstrFilterParam(3).Trim.ToUpper Then
                blnReturnValue = False
            End If

            ' Slot 4 only applies when field 39 is numeric and above zero. Records with a blank,
            ' non-numeric or zero field 39 pass, and the match is by text, so "5" and "5.0"
            ' differ.
            If mstrFilterParam(4) IsNot Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 Then
                If pobjRecordHelper.getField(0, 39).Trim.Length > 0 AndAlso IsNumeric(pobjRecordHelper.getField(0, 39)) AndAlso CDbl(pobjRecordHelper.getField(0, 39)) > 0 Then
                    If Not pobjRecordHelper.getField(0, 39).Trim.ToUpper = mstrFilterParam(4).Trim.ToUpper Then
                        blnReturnValue = False
                    End If
                End If
            End If

            Return blnReturnValue

        Catch ex As Exception
        End Try

        Return blnReturnValue
    End Function

    ''' <summary>
    ''' Returns the live list reference. It is Nothing after SendCloseMessage and before the first
    ''' SendOpenMessage.
    ''' </summary>
    Public ReadOnly Property TokenColl() As ArrayList
        Get
            Return mobjTotalTokenColl
        End Get
    End Property

    ''' <summary>
    ''' Sends an open request for each distinct exchange/market/token combination among the selected
    ''' rows. The three column arrays are read as parallel arrays indexed by position.
    ''' </summary>
    Private Sub SendOpenMessage()
        Dim intExchangeId As Int32
        Dim intMarketId As Int32
        Dim strMsgStringForHashtable As String
        Dim strMsgStringForMBP As String
        Dim strSendString As String

        Try
            Dim aryExchanges() As String = ctlInheritedList.GetAllTheSelectedValues("Exchange")
            Dim aryMarketIds() As String = ctlInheritedList.GetAllTheSelectedValues("Mkt")
            Dim aryTokens() As String = ctlInheritedList.GetAllTheSelectedValues("Token")

            ' An empty selection returns here, before the collections are reset, so earlier
            ' subscriptions stay recorded.
            If aryExchanges Is Nothing OrElse aryExchanges.Length = 0 OrElse aryMarketIds Is Nothing OrElse aryMarketIds.Length = 0 OrElse aryTokens Is Nothing OrElse aryTokens.Length = 0 Then Return

            ' Both lists are replaced, not appended to, so tokens opened by an earlier call are no
            ' longer tracked for closing.
            mobjTokenColl_For_OPENMBP = New ArrayList
            mobjTotalTokenColl = New ArrayList
            For intCount As Integer = 0 To aryExchanges.Length - 1
                If Not String.IsNullOrWhiteSpace(aryExchanges(intCount)) AndAlso Not String.IsNullOrWhiteSpace(aryMarketIds(intCount)) AndAlso Not String.IsNullOrWhiteSpace(aryTokens(intCount)) Then
                    intExchangeId = modMDI.gobjUtilityEMS.GetExchangeId(aryExchanges(intCount))
                    ' Implicit string-to-Int32 conversion; a non-numeric market id throws and the
                    ' catch below ends the whole loop.
                    intMarketId = aryMarketIds(intCount)
                    ' Two formats come out of the same row: the key "1234^1^2" for token 1234,
                    ' exchange id 1 and market 2, and the wire form "2||1234||EX", which uses the
                    ' exchange name.
                    strMsgStringForHashtable = aryTokens(intCount) & "^" & intExchangeId & "^" & intMarketId
                    strMsgStringForMBP = aryMarketIds(intCount) & "||" & aryTokens(intCount) & "||" & aryExchanges(intCount)
                    ' Every distinct key is recorded here even if no message goes out, which keeps
                    ' RefreshMTM and SendCloseMessage working from the full set.
                    If Not mobjTotalTokenColl.Contains(strMsgStringForHashtable.Trim) Then
                        mobjTotalTokenColl.Add(strMsgStringForHashtable.Trim)
                    End If

                    ' A key joins the opened list only after a non-empty message was sent, so a
                    ' duplicate row within one call does not send a second open.
                    If Not mobjTokenColl_For_OPENMBP.Contains(strMsgStringForHashtable) Then
                        strSendString = modMDI.GetMBPMessageString(modMDI.MBPMessageCalledFrom.NetPosition_TradeWise, True, strMsgStringForMBP)
                        If Not String.IsNullOrWhiteSpace(strSendString) Then
                            modMDI.SendMessagesOverSocket(strSendString)
                            mobjTokenColl_For_OPENMBP.Add(strMsgStringForHashtable)
                        End If

                    End If
                End If

            Next
        Catch ex As Exception
            Logger.WriteLog("ListNetPos_TrdWise :Error while sending OpenMBP message " & ex.Message.ToString)
            Logger.WriteLog("ListNetPos_TrdWise :Error while sending OpenMBP message " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the market||token||exchange wire form from each stored key and sends it with the
    ''' open flag False. It then drops both collections, after which RefreshMTM ignores further
    ''' broadcasts.
    ''' </summary>
    Public Sub SendCloseMessage()
        Try
            Dim strArry() As String
            Dim strExchangeId As String
            Dim strToken As String
            Dim strMarketId As String
            Dim strExchange As String
            Dim strBufferData As String
            Dim strSendString As String
            If mobjTotalTokenColl IsNot Nothing AndAlso mobjTotalTokenColl.Count > 0 Then

                For intCount As Integer = 0 To mobjTotalTokenColl.Count - 1
                    strToken = CStr(mobjTotalTokenColl(intCount))

                    If Not String.IsNullOrWhiteSpace(strToken) Then
                        ' Each key must contain two carets; a malformed key throws, and the catch
                        ' skips the reset of both collections below.
                        strArry = strToken.Split(CChar("^"))
                        strToken = strArry(0)
                        strExchangeId = strArry(1)
                        strMarketId = strArry(2)
                        ' The stored numeric exchange id is turned back into the exchange string
                        ' so the close message matches the layout used by the open message.
                        strBufferData = strMarketId & "||" & strToken & "||" & modMDI.gobjUtilityEMS.GetExchangeString(strExchangeId)
                        strSendString = modMDI.GetMBPMessageString(modMDI.MBPMessageCalledFrom.NetPosition_TradeWise, False, strBufferData)
                        If Not String.IsNullOrWhiteSpace(strSendString) Then
                            modMDI.SendMessagesOverSocket(strSendString)
                        End If
                    End If
                Next
            End If
            mobjTokenColl_For_OPENMBP = Nothing
            mobjTotalTokenColl = Nothing
        Catch ex As Exception
            Logger.WriteLog("Error while sending CloseMBP message from ListNetPos_TrdWise " & ex.Message.ToString)

        End Try
    End Sub

#Region "MTM Handling"

    ''' <summary>
    ''' The synchronized tables must exist before the worker starts, because the worker reads them
    ''' at once and UpdateUnique_MTM writes to them. Clearing mblnStopThread first stops the new
    ''' thread from exiting on a stale flag.
    ''' </summary>
    Private Sub InitializeCMP_AsynchOperation()
        mblnStopThread = False
        mobjUniqueCMP_MTM = Hashtable.Synchronized(mobjWrapperUniqueCMP_MTM)
        mobjUniqueLTP_PerScrip = Hashtable.Synchronized(mobjWrapperUniqueLTP_PerScrip)
        mobjCMPThread = New Thread(AddressOf Me.UpdateUniqueCMP_MTM)
        mobjCMPThread.Name = "MTM_CMP_Thread"
        mobjCMPThread.Start()
    End Sub

    ''' <summary>
    ''' Parses a raw broadcast and queues it. Any parse or queue error is swallowed, so a bad
    ''' message is simply dropped.
    ''' </summary>
    Public Sub UpdateMTM(ByVal pstrBroadCastMsg As String)
        Try
            Dim objRH As New RecordSplitter.RecordHelper(pstrBroadCastMsg)
            UpdateUnique_MTM(objRH)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the pending-table key from fields 4, 2 and 3 in the same caret-joined order that
    ''' SendOpenMessage stores, and reads the LTP from field 8.
    ''' </summary>
    Public Sub UpdateUnique_MTM(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim strTokenKey As New System.Text.StringBuilder
        strTokenKey.Append(pobjRecordHelper.getField(0, 4))
        strTokenKey.Append("^")
        strTokenKey.Append(pobjRecordHelper.getField(0, 2))
        strTokenKey.Append("^")
        strTokenKey.Append(pobjRecordHelper.getField(0, 3))
        Dim strLTP As String = pobjRecordHelper.getField(0, 8)
        ' When an LTP is stored for the scrip, the message is queued only if the price differs
        ' from it; otherwise it is queued unconditionally.
        If mobjUniqueLTP_PerScrip.Contains(strTokenKey.ToString) Then
            If mobjUniqueLTP_PerScrip(strTokenKey.ToString) <> strLTP.Trim() Then
                AddDataToHashTable(strTokenKey.ToString, pobjRecordHelper.GetActualData)
            End If
        Else
            AddDataToHashTable(strTokenKey.ToString, pobjRecordHelper.GetActualData)
        End If
    End Sub
    ''' <summary>
    ''' Inserts or overwrites under the table lock, so only the newest message per key waits. The
    ''' lock keeps the Contains/Add pair atomic against the worker's snapshot and conditional
    ''' remove.
    ''' </summary>
    Private Sub AddDataToHashTable(ByVal pstrKey As String, ByVal pstrActualData As String)
        SyncLock mobjUniqueCMP_MTM
            If Not mobjUniqueCMP_MTM.Contains(pstrKey) Then
                mobjUniqueCMP_MTM.Add(pstrKey, pstrActualData)
            Else
                mobjUniqueCMP_MTM(pstrKey) = pstrActualData
            End If
        End SyncLock
    End Sub
    ''' <summary>
    ''' Worker loop: it snapshots the pending keys, refreshes each on the UI thread, and removes a
    ''' key only if nothing newer arrived meanwhile.
    ''' </summary>
    Private Sub UpdateUniqueCMP_MTM()
        Try

            CheckForIllegalCrossThreadCalls = False
            While True
                ' The stop flag is checked once per pass. When set, both tables are cleared and
                ' the thread ends.
                If mblnStopThread Then
                    mobjUniqueCMP_MTM.Clear()
                    mobjUniqueLTP_PerScrip.Clear()
                    Exit While
                End If

                Try
                    If mobjUniqueCMP_MTM IsNot Nothing AndAlso mobjUniqueCMP_MTM.Count > 0 Then
                        Dim strTokens() As String
                        SyncLock mobjUniqueCMP_MTM
                            ' Count+1 slots are allocated, so the last slot stays Nothing and the
                            ' empty check below skips it.
                            ReDim strTokens(mobjUniqueCMP_MTM.Keys.Count)
                            mobjUniqueCMP_MTM.Keys.CopyTo(strTokens, 0)
                        End SyncLock

                        For intCount As Integer = 0 To strTokens.Length - 1
                            If Not String.IsNullOrEmpty(strTokens(intCount)) Then
                                Dim strData As String = mobjUniqueCMP_MTM(strTokens(intCount))
                                ' Invoke blocks until RefreshMTM has finished on the UI thread, so
                                ' only one refresh runs at a time.
                                Me.Invoke(New Action(Of String)(AddressOf RefreshMTM), strData)
                                SyncLock mobjUniqueCMP_MTM
                                    ' Removes the key only if its value is still the one just
                                    ' shown. A newer message written during the refresh stays
                                    ' queued for the next pass.
                                    If Object.Equals(mobjUniqueCMP_MTM(strTokens(intCount)), strData) Then
                                        mobjUniqueCMP_MTM.Remove(strTokens(intCount))
                                    End If
                                End SyncLock
                            End If

                        Next
                    End If
                Catch ex As Exception
                End Try

                ' A short pause between passes keeps the loop from spinning when the table is
                ' empty.
                Thread.Sleep(5)
            End While
        Catch ex As Exception

        End Try

    End Sub

    Private Sub RefreshMTM(ByVal pstrBroadCastMsg As String)
        If Not String.IsNullOrWhiteSpace(pstrBroadCastMsg) Then
            SyncLock Me
                Try

                    ' The prefix puts the payload at record index 2 of the parsed message, which
                    ' is why every read below uses record 2.
                    pstrBroadCastMsg = "0|~0|1|54~" & pstrBroadCastMsg
                    Dim objRH As New RecordSplitter.RecordHelper(pstrBroadCastMsg)
                    Dim dblLTP As Double = 1
                    Dim dblMKTLot As Double = 1

                    Dim strMsgStringForHashtable As New System.Text.StringBuilder
                    strMsgStringForHashtable.Append(objRH.getField(2, 4))
                    strMsgStringForHashtable.Append("^")
                    strMsgStringForHashtable.Append(objRH.getField(2, 2))
                    strMsgStringForHashtable.Append("^")
                    strMsgStringForHashtable.Append(objRH.getField(2, 3))
                    Dim strkeyClosePrice As String = strMsgStringForHashtable.ToString()

                    ' Implicit conversion of field 3 to Integer; non-numeric text throws and is
                    ' logged by the catch below.
                    Dim intMarketId As Integer = objRH.getField(2, 3)

                    Dim strLTPFromMsg As String = objRH.getField(2, 8)
                    ' Only a record with exactly 67 fields gets a per-lot price: field 65 divided
                    ' by field 66, so 500 and 25 give 20. Other records keep 1.
                    If objRH.numberOfFields(2) = 67 Then
                        dblLTP = CDbl(objRH.getField(2, 65))
                        dblMKTLot = CDbl(objRH.getField(2, 66))
                        dblLTP = dblLTP / dblMKTLot
                    End If

                    Dim strBqty As String = objRH.getField(2, 70)
                    If strBqty Is Nothing OrElse Not IsNumeric(strBqty) Then
                        strBqty = objRH.getField(2, 64)
                    End If

                    If strBqty IsNot Nothing AndAlso strBqty.Trim.Length = 0 Then
                        strBqty = "1"
                    Else
                        strBqty = "1"
                    End If

                    ' we need to check if the security which was changed is available in our netposition list if not no need to create flashing
                    If mobjTotalTokenColl IsNot Nothing AndAlso mobjTotalTokenColl.Contains(strkeyClosePrice) Then
                        Dim blnCalculate As Boolean
                        Dim dblM2MCalculatedNew As Double
                        Dim dblDayM2MVal As Double

                        ' * Find all the Same tokens available in the InheritedListView
                        InitializeColumnIndexes()
                        Dim aryIndexes() As Integer = Nothing
                        ' With no CMBP column, aryIndexes stays Nothing and no row is updated. The
                        ' second lookup, with its flag True, runs only when this one finds
                        ' nothing.
                        If mintCMBPColIndex >= 0 Then aryIndexes = ctlInheritedList.FindTextMatchsInRange(strkeyClosePrice, 0, mintCMBPColIndex, False)

                        If aryIndexes IsNot Nothing AndAlso aryIndexes.Length > 0 Then
                            For intCount As Integer = 0 To aryIndexes.Length - 1
                                Dim intRow As Integer = aryIndexes(intCount)
                                ' * find the the status of the row LTP update condition is satisifed or not 
                                If CheckLTPUpdateCondition(intRow, strLTPFromMsg, True, False) AndAlso CheckLTPUpdateCondition(intRow, strLTPFromMsg, False, False) Then
                                    Dim dblPrevM2MValue As Double
                                    Dim dblPrevDayM2MValue As Double
                                    blnCalculate = False
                                    If mintM2MColIndex >= 0 Then dblPrevM2MValue = CDbl(ctlInheritedList.GetItemAt(intRow, mintM2MColIndex))
                                    If mintDayM2MColIndex >= 0 Then dblPrevDayM2MValue = CDbl(ctlInheritedList.GetItemAt(intRow, mintDayM2MColIndex))
                                    ' The net total swaps the row's old day M2M for the new one.
                                    ' With a total of 1000 and a row moving from 200 to 250, the
                                    ' total goes 1000 to 800 to 1050.
                                    gdblNetMTM = gdblNetMTM - dblPrevDayM2MValue
                                    UpdateColumnValuesForMBPData(strLTPFromMsg, intRow, strBqty, CStr(intMarketId), strkeyClosePrice.ToString(), dblLTP, False)
                                    If mintM2MColIndex >= 0 Then dblPrevM2MValue = CDbl(ctlInheritedList.GetItemAt(intRow, mintM2MColIndex))
                                    If mintDayM2MColIndex >= 0 Then dblPrevDayM2MValue = CDbl(ctlInheritedList.GetItemAt(intRow, mintDayM2MColIndex))
                                    gdblNetMTM = gdblNetMTM + dblPrevDayM2MValue
                                End If
                            Next
                        Else
                            ' Check the cases when change happened from the Customer MBP row
                            If mintCMBPColIndex >= 0 Then aryIndexes = ctlInheritedList.FindTextMatchsInRange(strkeyClosePrice, 0, mintCMBPColIndex, True)
                            If aryIndexes IsNot Nothing AndAlso aryIndexes.Length > 0 Then
                                For intCount As Integer = 0 To aryIndexes.Length - 1
                                    Dim intRow As Integer = aryIndexes(intCount)
                                    ' Rows found by the second lookup are read through
                                    ' GetItemAtNew, and gdblNetMTM is not adjusted for them.
                                    If CheckLTPUpdateConditionNew(intRow, strLTPFromMsg, True) AndAlso CheckLTPUpdateConditionNew(intRow, strLTPFromMsg, False) Then
                                        blnCalculate = False
                                        UpdateColumnValuesForMBPData(strLTPFromMsg, intRow, strBqty, CStr(intMarketId), strkeyClosePrice.ToString(), dblLTP, True)
                                    End If
                                Next
                            End If
                        End If

                        If blnCalculate Then
                            If intMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                If mintM2MColIndex >= 0 Then ctlInheritedList.SetModifiedValueToRecord(FormatNumber(dblM2MCalculatedNew, 4, TriState.True), ctlInheritedList.GetItemCount - 1, mintM2MColIndex, True, True)
                                If mintDayM2MColIndex >= 0 Then ctlInheritedList.SetModifiedValueToRecord(FormatNumber(dblDayM2MVal, 4, TriState.True), ctlInheritedList.GetItemCount - 1, mintDayM2MColIndex, True, True)
                            Else
                                If mintM2MColIndex >= 0 Then ctlInheritedList.SetModifiedValueToRecord(FormatNumber(dblM2MCalculatedNew, 2, TriState.True), ctlInheritedList.GetItemCount - 1, mintM2MColIndex, True, True)
                                If mintDayM2MColIndex >= 0 Then ctlInheritedList.SetModifiedValueToRecord(FormatNumber(dblDayM2MVal, 2, TriState.True), ctlInheritedList.GetItemCount - 1, mintDayM2MColIndex, True, True)
                            End If
                            ctlInheritedList.RefreshRow(ctlInheritedList.GetItemCount() - 1)
                        End If

                        ' Shows the running total as adjusted by this and every earlier message,
                        ' not a fresh sum of the rows.
                        Dim dblNetMTM As Double = 0
                        dblNetMTM = gdblNetMTM
                        ShowMTMPLThreadSafe(dblNetMTM)
                        dblNetMTM = 0
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Error While refreshing MTM in NetPosition_TradeWise " & ex.Message.ToString())
                End Try
            End SyncLock
        End If
    End Sub


    ''' <summary>
    ''' Off the UI thread it re-posts itself with BeginInvoke on the status strip's parent and
    ''' returns without waiting. On the UI thread it writes the value with two decimals.
    ''' </summary>
    Public Sub ShowMTMPLThreadSafe(ByVal ldblNetMTMPL As Double)
        If sbpNetM2M.GetCurrentParent.InvokeRequired Then
            Dim d As New setMTMPL(AddressOf ShowMTMPLThreadSafe)
            sbpNetM2M.GetCurrentParent.BeginInvoke(d, New Object() {ldblNetMTMPL})
        Else
            sbpNetM2M.Text = "Net MTM+PL = " & FormatNumber(ldblNetMTMPL, 2)
        End If
    End Sub

    ''' <summary>
    ''' Sums the day M2M column across every row and rounds the running sum to two decimals after
    ''' each addition. Blank cells count as zero.
    ''' </summary>
    Public Function GetTotMTM() As Double
        If ctlInheritedList.GetItemCount > 0 Then
            Dim dblMtM As Double
            Dim dblM2M As Double
            Dim intPrecision As Integer = 2
            Dim dblNetMTM As Double = 0
            For intCount As Integer = 0 To ctlInheritedList.GetItemCount - 1
                Dim objItem As Object = ctlInheritedList.GetModelObject(intCount)
                ' An index of -999 means there is no day M2M column, so dblM2M stays zero and the
                ' sum is zero.
                If Not mintDayM2MColIndex = -999 Then
                    Dim strM2M As String = ctlInheritedList.GetValueOfObjectAt(objItem, mintDayM2MColIndex).Trim
                    ' IIf evaluates both branches and converts the cell text implicitly, so
                    ' non-numeric text throws.
                    dblM2M = IIf(strM2M.Length > 0, strM2M, 0)
                End If
                dblMtM = dblMtM + dblM2M
                dblMtM = FormatNumber(dblMtM, intPrecision, True)

            Next
            dblNetMTM = FormatNumber(dblMtM, intPrecision, True)
            Return dblNetMTM
        Else
            ' Nothing converts to 0.0 for a Double return, so an empty list reports zero.
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' pblnIs_DayM2M picks the day net quantity and day M2M columns, otherwise carry-forward
    ''' quantity and M2M. It returns True for a non-zero numeric quantity, or a zero quantity with a
    ''' non-zero numeric M2M. A quantity "0" with M2M "12.5" passes, while "0" with "0", or a blank
    ''' quantity, fails.
    ''' </summary>
    Private Function CheckLTPUpdateCondition(ByVal pintSearchedIndex As Integer, ByVal pstrLTP As String, Optional ByVal pblnIs_DayM2M As Boolean = False, Optional ByVal checkAll As Boolean = False) As Boolean
        Dim strDay_NetQty As String = ""
        Dim strCFM2M As String = ""
        If pblnIs_DayM2M Then
            If mintDayNetQtyColIndex >= 0 Then strDay_NetQty = ctlInheritedList.GetItemAt(pintSearchedIndex, mintDayNetQtyColIndex)
            If mintDayM2MColIndex >= 0 Then strCFM2M = ctlInheritedList.GetItemAt(pintSearchedIndex, mintDayM2MColIndex)
        Else
            If mintCFQtyColIndex >= 0 Then strDay_NetQty = ctlInheritedList.GetItemAt(pintSearchedIndex, mintCFQtyColIndex)
            If mintM2MColIndex >= 0 Then strCFM2M = ctlInheritedList.GetItemAt(pintSearchedIndex, mintM2MColIndex)
        End If

        ' A missing column index leaves the strings empty, so the length checks make the result
        ' False.
        If strDay_NetQty.Length > 0 AndAlso IsNumeric(strDay_NetQty.Trim) AndAlso CDbl(strDay_NetQty.Trim) <> 0 Then
            Return True
        ElseIf strDay_NetQty.Length > 0 AndAlso IsNumeric(strDay_NetQty.Trim) AndAlso CDbl(strDay_NetQty.Trim) = 0 AndAlso IsNumeric(strCFM2M.Trim) AndAlso CDbl(strCFM2M.Trim) <> 0 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Applies the same quantity/M2M rule as CheckLTPUpdateCondition but reads cells through
    ''' GetItemAtNew, for rows found by the second lookup in RefreshMTM.
    ''' </summary>
    Private Function CheckLTPUpdateConditionNew(ByVal pintSearchedIndex As Integer, ByVal pstrLTP As String, Optional ByVal pblnIs_DayM2M As Boolean = False) As Boolean
        Dim strDay_NetQty As String = ""
        Dim strCFM2M As String = ""
        If pblnIs_DayM2M Then
            If mintDayNetQtyColIndex >= 0 Then strDay_NetQty = ctlInheritedList.GetItemAtNew(pintSearchedIndex, mintDayNetQtyColIndex)
            If mintDayM2MColIndex >= 0 Then strCFM2M = ctlInheritedList.GetItemAtNew(pintSearchedIndex, mintDayM2MColIndex)
        Else
            If mintCFQtyColIndex >= 0 Then strDay_NetQty = ctlInheritedList.GetItemAtNew(pintSearchedIndex, mintCFQtyColIndex)
            If mintM2MColIndex >= 0 Then strCFM2M = ctlInheritedList.GetItemAtNew(pintSearchedIndex, mintM2MColIndex)
        End If

        If strDay_NetQty.Length > 0 AndAlso IsNumeric(strDay_NetQty.Trim) AndAlso CDbl(strDay_NetQty.Trim) <> 0 Then
            Return True
        ElseIf strDay_NetQty.Length > 0 AndAlso IsNumeric(strDay_NetQty.Trim) AndAlso CDbl(strDay_NetQty.Trim) = 0 AndAlso IsNumeric(strCFM2M.Trim) AndAlso CDbl(strCFM2M.Trim) <> 0 Then
            Return True
        End If
        Return False
    End Function
#End Region

End Class
