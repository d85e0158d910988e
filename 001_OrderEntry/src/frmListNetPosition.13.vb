' Keeps the net-position window's market-by-price (MBP) subscriptions and live mark-to-market
' values in step with the rows on the grid. SendOpenMessage and SendOpenMsgForNewRecord subscribe
' tokens in token^exchange^market form and record them in mobjTotalTokenColl. GetMessageString
' rebuilds one OPENMBP request from that list, and SendCloseMessage unsubscribes from it and then
' drops both lists. Broadcast ticks come in through UpdateMTM and are queued per instrument in a
' synchronized hashtable. A worker thread started by InitializeCMP_AsynchOperation drains that
' queue into RefreshMTM until IsStopAutoupdateThread is set.
Imports GUI
Imports InheritedList 'for referring InheritedList Grid.
Imports System.Threading
Imports System.Text
Imports Constants
Imports Infrastructure

Partial Public Class frmListNetPosition
    Inherits cmpForm
    Implements IBaseForm

#Region "CMP Functiaonality"

    ''' <summary>
    ''' Setting this True makes the worker loop in UpdateUniqueCMP_MTM clear both hashtables and
    ''' exit on its next pass. InitializeCMP_AsynchOperation resets it to False before starting a
    ''' new thread.
    ''' </summary>
    Property IsStopAutoupdateThread As Boolean


    ''' <summary>
    ''' Subscribes every listed instrument in one OPENMBP message. EX_ALL rows subscribe both their
    ''' ZALVITRO and NSE tokens.
    ''' </summary>
    Private Sub SendOpenMessage()
        Try
            Dim arrStrExchList(ctlInheritedList.Items.Count - 1) As String
            Dim arrStrMktList(ctlInheritedList.Items.Count - 1) As String

            Dim arrZALVITROTokenList(ctlInheritedList.Items.Count - 1) As String
            Dim arrNSETokenList As String()


            ' Each array holds one grid column, and all are indexed by the same row counter, so
            ' the loop below treats index i of every array as one row.
            arrStrExchList = ctlInheritedList.GetAllTheSelectedValues("Exchange")
            arrStrMktList = ctlInheritedList.GetAllTheSelectedValues("Mkt")

            Dim arrSelectAll As String() = ctlInheritedList.GetAllTheSelectedValues("Select")

            arrZALVITROTokenList = ctlInheritedList.GetAllTheSelectedValues("BSETOKEN")
            arrNSETokenList = ctlInheritedList.GetAllTheSelectedValues("NSETOKEN")

            ' With no exchange, market or token values there is nothing to subscribe. Returning
            ' here also leaves the previous token lists untouched.
            If arrStrExchList Is Nothing OrElse arrStrExchList.Length = 0 OrElse arrStrMktList Is Nothing OrElse arrStrMktList.Length = 0 OrElse arrSelectAll Is Nothing OrElse arrSelectAll.Length = 0 Then Return
            ' Both lists are rebuilt from scratch, so this call replaces any earlier subscription
            ' set instead of adding to it.
            mobjTokenColl_For_OPENMBP = New ArrayList()
            mobjTotalTokenColl = New ArrayList()

            Dim lintExchSeg As Integer
            Dim lintMktSeg As Integer

            Dim lstrtemp As StringBuilder = New StringBuilder()
            For lintCounter As Integer = 0 To arrStrExchList.Length - 1
                If Not String.IsNullOrWhiteSpace(arrStrExchList(lintCounter)) AndAlso Not String.IsNullOrWhiteSpace(arrStrMktList(lintCounter)) AndAlso Not String.IsNullOrWhiteSpace(arrSelectAll(lintCounter)) Then

                    lintExchSeg = gobjUtilityEMS.GetExchangeId(arrStrExchList(lintCounter))
                    ' The market text is converted implicitly to an Integer here. A non-numeric
                    ' market value throws, and the whole send falls to the Catch block.
                    lintMktSeg = arrStrMktList(lintCounter)

                    Dim strExchData As String = arrStrExchList(lintCounter)

                    If strExchData.Trim() <> Nothing OrElse strExchData <> "" Then
                        strExchData = strExchData.ToUpper()
                        Dim strTemp As String
                        Dim strMBPMessage As String

                        ' An EX_ALL row carries two tokens, and each is subscribed under its own
                        ' exchange value instead of the row's exchange id.
                        If strExchData = General.EX_ALL Then

                            Dim lstrZALVITROTokenValue As String = String.Empty
                            Dim lstrZALVITROTokenKey As String = String.Empty
                            ' An empty ZALVITRO token skips the whole row, so its NSE token is not
                            ' subscribed here either.
                            If arrZALVITROTokenList(lintCounter) = "" Then Continue For
                            ' The value has the form token^exchange^market and is what goes on the
                            ' wire, for example "123^1^2". The key has the form
                            ' market||token||exchange and is what GetMBPMessageString is given.
                            lstrZALVITROTokenValue = arrZALVITROTokenList(lintCounter) & "^" & General.EX_ZALVITRO_VALUE & "^" & lintMktSeg
                            lstrZALVITROTokenKey = arrStrMktList(lintCounter) & "||" & arrZALVITROTokenList(lintCounter) & "||" & General.EX_ZALVITRO
                            ' The token is recorded in the total list even when
                            ' GetMBPMessageString later returns blank, so a reconnect through
                            ' GetMessageString may request tokens that were never sent here.
                            If Not mobjTotalTokenColl.Contains(lstrZALVITROTokenValue.Trim) Then
                                mobjTotalTokenColl.Add(lstrZALVITROTokenValue.Trim)
                            End If
                            If Not mobjTokenColl_For_OPENMBP.Contains(lstrZALVITROTokenValue) Then
                                ' A token is only added to the outgoing batch and to
                                ' mobjTokenColl_For_OPENMBP when GetMBPMessageString returns a
                                ' non-blank string. Otherwise it is left out of the batch.
                                strMBPMessage = GetMBPMessageString(MBPMessageCalledFrom.NetPosition, True, lstrZALVITROTokenKey)
                                If Not String.IsNullOrWhiteSpace(strMBPMessage) Then
                                    mobjTokenColl_For_OPENMBP.Add(lstrZALVITROTokenValue)
                                    lstrtemp.Append(lstrZALVITROTokenValue)
                                    lstrtemp.Append("~")
                                End If
                            End If

                            Dim lstrNSETokenValue As String = String.Empty
                            Dim lstrNSETokenKey As String = String.Empty
                            If Not arrNSETokenList(lintCounter) = "" Then
                                lstrNSETokenValue = arrNSETokenList(lintCounter) & "^" & General.EX_NSE_VALUE & "^" & lintMktSeg
                                lstrNSETokenKey = arrStrMktList(lintCounter) & "||" & arrNSETokenList(lintCounter) & "||" & General.EX_NSE
                                If Not mobjTotalTokenColl.Contains(lstrNSETokenValue.Trim) Then
                                    mobjTotalTokenColl.Add(lstrNSETokenValue.Trim)
                                End If
                                If Not mobjTokenColl_For_OPENMBP.Contains(lstrNSETokenValue) Then
                                    strMBPMessage = GetMBPMessageString(MBPMessageCalledFrom.NetPosition, True, lstrNSETokenKey)
                                    If Not String.IsNullOrWhiteSpace(strMBPMessage) Then
                                        mobjTokenColl_For_OPENMBP.Add(lstrNSETokenValue)
                                        lstrtemp.Append(lstrNSETokenValue)
                                        lstrtemp.Append("~")
                                    End If
                                End If
                            End If
                        Else
                            ' For ordinary rows the token comes from the Select column and the
                            ' exchange id from GetExchangeId, giving for example "123^1^2".
                            If arrSelectAll(lintCounter) = "" Then Continue For
                            strTemp = arrSelectAll(lintCounter) & "^" & lintExchSeg & "^" & lintMktSeg
                            Dim strRecData As String = arrStrMktList(lintCounter) & "||" & arrSelectAll(lintCounter) & "||" & arrStrExchList(lintCounter)
                            If Not mobjTotalTokenColl.Contains(strTemp.Trim) Then
                                mobjTotalTokenColl.Add(strTemp.Trim)
                            End If
                            If Not mobjTokenColl_For_OPENMBP.Contains(strTemp) Then
                                strMBPMessage = GetMBPMessageString(MBPMessageCalledFrom.NetPosition, True, strRecData)
                                If Not String.IsNullOrWhiteSpace(strMBPMessage) Then
                                    mobjTokenColl_For_OPENMBP.Add(strTemp)
                                    lstrtemp.Append(strTemp)
                                    lstrtemp.Append("~")
                                End If
                            End If
                        End If
                    End If
                End If
            Next

            ' Entries are each followed by "~", so two tokens produce
            ' "OPENMBP|user|key|123^1^2~456^1^2~". Nothing is sent when no token qualified.
            If Not String.IsNullOrWhiteSpace(lstrtemp.ToString()) Then
                Dim strMessage As String = "OPENMBP|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & lstrtemp.ToString
                SendMessagesOverSocket(strMessage)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while sending OpenMBP message from Netposition " & ex.Message.ToString())
            Logger.WriteLog("Error while sending OpenMBP message from Netposition " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' This function sends open message for new record added into NetPosition.
    ''' </summary>
    ''' <param name="pstrKey">Pass the Key in format as Token^Exchange^Market^Option^Strike.</param>
    ''' <param name="pstrNSEToken">Pass nse token for EQ exchange for that record [ZALVITRO exchnage has two tokens]</param>
    ''' <param name="pstrZALVITROToken">Pass zalvitro token for EQ exchange for that record [ZALVITRO exchnage has two tokens]</param>
    ''' <remarks></remarks>
    Private Sub SendOpenMsgForNewRecord(ByVal pstrKey As String, Optional ByVal pstrNSEToken As String = "", Optional ByVal pstrZALVITROToken As String = "")
        Try
            ' pstrKey must have at least three ^-separated parts. A shorter key throws
            ' IndexOutOfRange, which is caught and logged below.
            Dim arrKeys() As String = pstrKey.Split("^"c)
            Dim lstrToken As String = arrKeys(0)
            Dim lstrExchangeID As String = arrKeys(1)
            Dim lstrMarket As String = arrKeys(2)
            Dim lstrMessage As String = lstrMarket & "||" & lstrToken & "||" & gobjUtilityEMS.GetExchangeString(lstrExchangeID)
            ' The lists are created lazily because SendCloseMessage sets them to Nothing. A record
            ' added after a close therefore starts new lists.
            If mobjTokenColl_For_OPENMBP Is Nothing Then
                mobjTokenColl_For_OPENMBP = New ArrayList()
            End If
            If mobjTotalTokenColl Is Nothing Then
                mobjTotalTokenColl = New ArrayList()
            End If
            If Not mobjTotalTokenColl.Contains(pstrKey.Trim) Then
                mobjTotalTokenColl.Add(pstrKey.Trim)
            End If
            ' Unlike SendOpenMessage, a new record is not batched: the string returned by
            ' GetMBPMessageString is itself sent over the socket, and only then is the key marked
            ' as opened.
            If Not mobjTokenColl_For_OPENMBP.Contains(pstrKey.Trim) Then
                Dim lstrTempList As String = GetMBPMessageString(MBPMessageCalledFrom.NetPosition, True, lstrMessage)
                If Not String.IsNullOrWhiteSpace(lstrTempList) Then
                    SendMessagesOverSocket(lstrTempList)
                    mobjTokenColl_For_OPENMBP.Add(pstrKey.Trim)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(" Error in SendOpenMsgForNewRecord. Key --> " & pstrKey)
            Logger.WriteLog(" Error in SendOpenMsgForNewRecord " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This function generates the MBP open message string.
    ''' </summary>
    ''' <returns>This function returns the string containing OPENMBP request message to open on Socket.</returns>
    ''' <remarks>This function is used for Re-Subscribe logic whenever Socket reconnects.</remarks>
    Public Function GetMessageString() As String
        Try
            ' The request is rebuilt only from mobjTotalTokenColl, so every recorded token is
            ' requested again whether or not it was sent earlier. It returns "" when the list is
            ' empty, Nothing or an exception occurs.
            If mobjTotalTokenColl IsNot Nothing AndAlso mobjTotalTokenColl.Count > 0 Then
                Dim lstrtemp As StringBuilder = New StringBuilder()

                Dim strMessage As String = ""
                For lintCounter As Integer = 0 To mobjTotalTokenColl.Count - 1
                    lstrtemp.Append(mobjTotalTokenColl.Item(lintCounter) & "~")
                Next

                If Not String.IsNullOrWhiteSpace(lstrtemp.ToString()) Then
                    strMessage = "OPENMBP|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & lstrtemp.ToString
                End If

                Return strMessage
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Unsubscribes every recorded token in one CloseMBP batch, using the same "~"-separated
    ''' token^exchange^market layout as the open request.
    ''' </summary>
    Public Sub SendCloseMessage()
        Try


            If mobjTotalTokenColl IsNot Nothing AndAlso mobjTotalTokenColl.Count > 0 Then
                Dim lstrTemp As StringBuilder = New StringBuilder()

                For lintCounter As Integer = 0 To mobjTotalTokenColl.Count - 1
                    Dim strToken As String = mobjTotalTokenColl.Item(lintCounter)
                    If Not String.IsNullOrWhiteSpace(strToken) Then
                        ' Each entry must split into at least three parts on "^". A malformed
                        ' entry throws and ends the whole close in the Catch block before the
                        ' lists are cleared.
                        Dim lstrArr() As String = strToken.Split("^"c)
                        Dim lstrToken As String = lstrArr(0)
                        Dim lstrExchangeID As String = lstrArr(1)
                        Dim lstrMarket As String = lstrArr(2)

                        If lstrToken = "" Then Continue For

                        Dim lstrRecData As String = lstrMarket & "||" & lstrToken & "||" & gobjUtilityEMS.GetExchangeString(lstrExchangeID)
                        ' Passing False asks GetMBPMessageString for the close form. A token is
                        ' included in the batch only when that call returns non-blank.
                        Dim lstrMBPListMessage As String = GetMBPMessageString(MBPMessageCalledFrom.NetPosition, False, lstrRecData)
                        If Not String.IsNullOrWhiteSpace(lstrMBPListMessage) Then
                            lstrTemp.Append(strToken)
                            lstrTemp.Append("~")
                        End If
                    End If
                Next

                If Not String.IsNullOrWhiteSpace(lstrTemp.ToString()) Then
                    Dim strMessage As String = "CloseMBP|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & lstrTemp.ToString
                    SendMessagesOverSocket(strMessage)
                End If
            End If
            ' Both lists are dropped even when nothing was sent. SendOpenMsgForNewRecord and
            ' SendOpenMessage recreate them on the next subscription.
            mobjTokenColl_For_OPENMBP = Nothing
            mobjTotalTokenColl = Nothing
        Catch ex As Exception
            Logger.WriteLog("Error while sending CloseMBP message from NetPosition " & ex.Message.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Must run before UpdateMTM is used, because UpdateUnique_MTM reads mobjUniqueLTP_PerScrip,
    ''' which is only assigned here. The wrappers make single Hashtable operations thread-safe, and
    ''' the SyncLock blocks below guard multi-step sequences.
    ''' </summary>
    Private Sub InitializeCMP_AsynchOperation()
        IsStopAutoupdateThread = False
        mobjUniqueCMP_MTM = Hashtable.Synchronized(mobjWrapperUniqueCMP_MTM)
        mobjUniqueLTP_PerScrip = Hashtable.Synchronized(mobjWrapperUniqueLTP_PerScrip)

        ' The thread is not marked IsBackground, so it stays alive until IsStopAutoupdateThread is
        ' set.
        mobjCMPThread = New Thread(AddressOf UpdateUniqueCMP_MTM)
        mobjCMPThread.Name = "MTM_CMP_Thread"
        mobjCMPThread.Start()
    End Sub


    Public Sub UpdateMTM(ByVal pstrBroadCastMsg As String)
        Try
            ' Any parse or queueing error is swallowed, so a bad broadcast message is dropped
            ' silently.
            Dim pobjRecordHelper As New RecordSplitter.RecordHelper(pstrBroadCastMsg)

            UpdateUnique_MTM(pobjRecordHelper)

        Catch ex As Exception
        End Try
    End Sub



    Public Sub UpdateUnique_MTM(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim lblnExists As Boolean
        Dim lstrData As String

        Dim lstrKey As New StringBuilder
        ' The key is built from fields 4, 2 and 3 of the first record, in the same three-part ^
        ' layout that UpdateCMPforInMemoryData looks up.
        lstrKey.Append(pobjRecordHelper.getField(0, 4))
        lstrKey.Append("^")
        lstrKey.Append(pobjRecordHelper.getField(0, 2))
        lstrKey.Append("^")
        lstrKey.Append(pobjRecordHelper.getField(0, 3))
        lstrData = pobjRecordHelper.getField(0, 8)

        ' For MCX records the value -20000000 in field 8 is compared as 0.
        If (pobjRecordHelper.getField(0, 2) = General.EX_MCX_VALUE AndAlso IsNumeric(lstrData) AndAlso CDbl(lstrData) = -20000000) Then
            lstrData = CStr(0)
        End If

        ' A record is queued only when its field-8 value differs from the stored per-scrip value,
        ' or when no value is stored. An unchanged value does not trigger a refresh.
        lblnExists = mobjUniqueLTP_PerScrip.Contains(lstrKey.ToString())
        If (lblnExists) Then
            If (mobjUniqueLTP_PerScrip.Item(lstrKey.ToString()) <> lstrData.Trim()) Then
                AddDataToHashTable(lstrKey.ToString(), pobjRecordHelper.GetActualData())
            End If
        Else
            AddDataToHashTable(lstrKey.ToString(), pobjRecordHelper.GetActualData())
        End If

    End Sub

    ''' <summary>
    ''' The Contains-then-Add pair runs under one lock so the worker thread cannot remove the key in
    ''' between. A later tick for the same key overwrites the pending one, so only the newest record
    ''' per instrument is refreshed.
    ''' </summary>
    Private Sub AddDataToHashTable(ByVal pstrKey As String, ByVal pstrActualData As String)
        Dim lblnExists As Boolean
        SyncLock mobjUniqueCMP_MTM
            lblnExists = mobjUniqueCMP_MTM.Contains(pstrKey)
            If (Not lblnExists) Then
                mobjUniqueCMP_MTM.Add(pstrKey, pstrActualData)
            Else
                mobjUniqueCMP_MTM(pstrKey) = pstrActualData
            End If
        End SyncLock

    End Sub

    Private Sub UpdateUniqueCMP_MTM()
        Try
            ' Turns off the cross-thread check so RefreshMTM, running on this worker thread, can
            ' touch form controls without raising an exception.
            Control.CheckForIllegalCrossThreadCalls = False
            Do While True
                If (IsStopAutoupdateThread = True) Then
                    mobjUniqueCMP_MTM.Clear()
                    mobjUniqueLTP_PerScrip.Clear()

                    Exit Do
                End If
                Try
                    If mobjUniqueCMP_MTM IsNot Nothing AndAlso mobjUniqueCMP_MTM.Count > 0 Then
                        Dim mKey() As String
                        SyncLock mobjUniqueCMP_MTM
                            ' ReDim with Count allocates Count+1 slots. The last slot stays
                            ' Nothing and is skipped by the IsNullOrEmpty check below.
                            ReDim mKey(mobjUniqueCMP_MTM.Keys.Count)
                            mobjUniqueCMP_MTM.Keys.CopyTo(mKey, 0)
                        End SyncLock
                        For i As Integer = 0 To mKey.Length - 1
                            If Not String.IsNullOrEmpty(mKey(i)) Then
                                Dim lobjData As Object
                                ' The read and the removal happen under one lock so a tick queued
                                ' between them is not lost. RefreshMTM runs outside the lock so
                                ' producers are not blocked while the grid updates.
                                SyncLock mobjUniqueCMP_MTM
                                    lobjData = mobjUniqueCMP_MTM(mKey(i))
                                    mobjUniqueCMP_MTM.Remove(mKey(i))
                                End SyncLock
                                RefreshMTM(lobjData)
                            End If
                        Next
                    End If
                Catch ex As Exception
                End Try
                ' After a pass, even an empty one, the loop pauses 5 ms. An exception inside a
                ' pass is ignored and the loop keeps running.
                Thread.Sleep(5)
            Loop

        Catch ex As Exception
        End Try
    End Sub

    'Methods for updating LTP and its related columns
    Private Sub UpdateCMPforInMemoryData()
        Dim strExchange As String = "0"
        Dim strToken As String = "0"
        Dim strMarket As String = "0"
        Dim lstrLTP As String = "0"
        Dim ldblMultiplier As Double = 0.0
        Dim lstrMarketLot As String = "1"
        Dim ldblOldMTMPL As Double = 0.0
        Dim ldblPresentMTMPL As Double = 0.0
        Dim ldblOldCMP As Double = 0.0
        Dim ldblPresentCMP As Double = 0.0
        Dim ldblOldMarketPremium As Double = 0.0
        Dim ldblOldStockpremium As Double = 0.0
        Dim ldblPresentMarketPremium As Double = 0.0
        Dim ldblPresentStockpremium As Double = 0.0
        Dim lblnToPass As Boolean = False

        For intCounter As Integer = 0 To ctlInheritedList.GetItemCount() - 1

            strExchange = ctlInheritedList.GetItemAt(intCounter, lintExchColIndx)
            strMarket = ctlInheritedList.GetItemAt(intCounter, lintMktColIndx)
            strToken = ctlInheritedList.GetItemAt(intCounter, lintTokenColIndx)

            lstrLTP = gfrmMDIMain.GetLTPFromHash(strToken, strExchange, strMarket)
            ldblMultiplier = CType(gfrmMDIMain.GetMultiplierFromHash(strToken, strExchange, strMarket), Double)
            lstrMarketLot = gfrmMDIMain.GetMktlotFromHash(strToken, strExchange, strMarket)

            ' MCX commodity rows always use a multiplier of 1, whatever the hash returned.
            If (strExchange = General.EX_MCX_VALUE AndAlso strMarket = General.MKT_COMMODITIES_VALUE) Then
                ldblMultiplier = 1.0
            End If
            ' A missing market lot defaults to 1000 for currency rows and 1 for all others.
            If (String.IsNullOrWhiteSpace(lstrMarketLot)) Then
                If (strMarket = General.MKT_CURRENCY_VALUE) Then
                    lstrMarketLot = "1000"
                Else
                    lstrMarketLot = "1"
                End If
            End If

            Dim lstrBuilder As StringBuilder
            lstrBuilder = New StringBuilder()
            lstrBuilder.Append(strToken)
            lstrBuilder.Append("^")
            lstrBuilder.Append(strExchange)
            lstrBuilder.Append("^")
            lstrBuilder.Append(strMarket)
            Dim lstrKey As String = lstrBuilder.ToString()

            ' For currency rows, a numeric lot shown in the grid's market-lot column overrides the
            ' hash value and the default.
            If (strMarket = General.MKT_CURRENCY_VALUE AndAlso lintMarketLotIndex > 0) Then
                Dim lstrListMarketLot As String = ctlInheritedList.GetItemAt(intCounter, lintMarketLotIndex)
                If (Not String.IsNullOrWhiteSpace(lstrListMarketLot) AndAlso IsNumeric(lstrListMarketLot)) Then
                    lstrMarketLot = lstrListMarketLot
                End If
            End If

            ' Only rows whose token^exchange^market key was subscribed, and so is in
            ' mobjTotalTokenColl, are recalculated. Nothing is updated after SendCloseMessage
            ' clears the list.
            If (mobjTotalTokenColl IsNot Nothing AndAlso mobjTotalTokenColl.Contains(lstrKey)) Then

                InitializeColumnIndexes()
                If (CheckLTPUpdateCondition(intCounter, lstrLTP, CInt(strExchange))) Then
                    lblnToPass = True

                    Dim lblnIsPL_Neg As Boolean = False


                    ' The net total is kept incrementally by removing the row's old MTM,
                    ' recomputing the row, then adding its new MTM. For example, a net of 500 with
                    ' a row going from 100 to 130 gives 500-100 = 400, then 400+130 = 530. A
                    ' column index of -999 or a non-numeric cell counts as 0.
                    ldblOldMTMPL = 0.0
                    If (lintMTMPLIndex <> -999) Then
                        If (IsNumeric(ctlInheritedList.GetItemAt(intCounter, lintMTMPLIndex))) Then
                            ldblOldMTMPL = CDbl(ctlInheritedList.GetItemAt(intCounter, lintMTMPLIndex))
                        End If
                    End If
                    gdblNetMTMPL = gdblNetMTMPL - ldblOldMTMPL

                    UpdateColumnValuesForMBPData(lstrLTP, intCounter, lstrMarketLot, strMarket, strExchange, lstrKey.ToString(), ldblMultiplier, lblnIsPL_Neg)

                    ldblOldMTMPL = 0.0
                    If (lintMTMPLIndex <> -999) Then
                        If (IsNumeric(ctlInheritedList.GetItemAt(intCounter, lintMTMPLIndex))) Then
                            ldblOldMTMPL = CDbl(ctlInheritedList.GetItemAt(intCounter, lintMTMPLIndex))
                        End If
                    End If

                    gdblNetMTMPL = gdblNetMTMPL + ldblOldMTMPL

                End If
            End If
        Next
        ' For Show Net MTM P&L
        If (lblnToPass = True) Then ShowMTMPLThreadSafe(gdblNetMTMPL)
    End Sub

#End Region

End Class
