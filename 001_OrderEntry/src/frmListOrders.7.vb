' Keeps a shared in-memory order book in modMDI.gOrderMap up to date from order and trade
' broadcasts, reads it back into the order list, and recomputes the status-bar totals. The map
' holds the raw header block under strHeaderKey. Under each "token^exchangeId^marketId" key it
' holds a Hashtable that maps "clientId^refNo" to a List(Of String) of pipe-delimited order rows.
' UpdateInMemoryHashOnAutoRefresh writes order messages into this structure, or edits pending
' quantity and OEID from trade messages. Trade updates and FetchDataFromMemoryHash both take their
' column names from the header stored by an earlier order update. FetchDataFromMemoryHash joins
' the header and matching rows into one "~"-separated message for RefreshForm, and each method
' acts only for non-administrator users.
Option Strict Off
Option Explicit On

Imports Constants
Imports Infrastructure
Imports RecordSplitter

Partial Public Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm


    ''' <summary>
    ''' Applies one broadcast to gOrderMap: an order message when pstrMessage is given, otherwise
    ''' the trade in lobjTradeRecordHelper. It returns False only when the user guard rejects the
    ''' call. Once past the guard it returns True, even when an exception was caught and logged.
    ''' </summary>
    Private Function UpdateInMemoryHashOnAutoRefresh(ByVal pstrMessage As String, Optional ByVal bDeleteFlag As Boolean = False, Optional ByVal lobjTradeRecordHelper As RecordHelper = Nothing, Optional ByVal pstrOrdTrnsCd As String = "") As Boolean
        Try
            ' Runs only for non-administrator users, and then only outside the admin menu or when
            ' everything is kept in memory. ReCalculateTotals uses the same condition.
            If Not (gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso (Not gblnIsAdminMenu OrElse gbAllInMemory)) Then Return False

            Dim strMarketId As String = ""
            Dim strTradingSymbol As String = ""
            ' An order message is a run of "~"-terminated segments followed by one data row after
            ' the last "~". The second segment holds the column names.
            If pstrMessage IsNot Nothing Then
                Logger.WriteLog("In ListOrders OrderUpdate : UpdateInMemoryHashOnAutoRefresh : " + pstrMessage)
                Dim strsMessageDetails As String = ""
                Dim lngMessageLength As Integer = 0

                Dim strMessageData As String = pstrMessage
                Dim strMessageData_New As String = pstrMessage
                Dim strIntRef As String = ""
                Dim strHeaderData As String = ""
                Dim intindexFrom As Integer
                intindexFrom = strMessageData.IndexOf("~")
                ' The first five "~"-terminated segments, each with its "~" kept, are gathered
                ' into strsMessageDetails. If the message has fewer "~" marks, IndexOf returns -1,
                ' Substring throws, and the Catch below handles it.
                strsMessageDetails = strMessageData.Substring(0, (strMessageData.IndexOf("~", 0) + 1))
                intindexFrom = strsMessageDetails.Length
                strsMessageDetails += strMessageData.Substring(intindexFrom, (strMessageData.IndexOf("~", intindexFrom) - intindexFrom) + 1)

                ' The second segment (column names plus "~") is kept on its own. It is later put
                ' in front of the data row so that RecordHelper can look fields up by name.
                strHeaderData = strMessageData.Substring(intindexFrom, (strMessageData.IndexOf("~", intindexFrom) - intindexFrom) + 1)

                intindexFrom = strsMessageDetails.Length
                strsMessageDetails += strMessageData.Substring(intindexFrom, (strMessageData.IndexOf("~", intindexFrom) - intindexFrom) + 1)

                intindexFrom = strsMessageDetails.Length
                strsMessageDetails += strMessageData.Substring(intindexFrom, (strMessageData.IndexOf("~", intindexFrom) - intindexFrom) + 1)

                intindexFrom = strsMessageDetails.Length
                strsMessageDetails += strMessageData.Substring(intindexFrom, (strMessageData.IndexOf("~", intindexFrom) - intindexFrom) + 1)
                ' The header block is stored, or overwritten, under strHeaderKey on every order
                ' message. Trade updates and FetchDataFromMemoryHash read it from there.
                If modMDI.gOrderMap.ContainsKey(strHeaderKey) = False Then
                    modMDI.gOrderMap.Add(strHeaderKey, strsMessageDetails)
                Else
                    modMDI.gOrderMap(strHeaderKey) = strsMessageDetails
                End If
                lngMessageLength = strsMessageDetails.Length

                Dim intindexTo As Integer = strMessageData_New.LastIndexOf("~")
                ' Everything after the last "~" is the single order row that gets stored. For
                ' "h~cols~a~b~c~row" this is "row".
                Dim strMessageAfterHeader As String = strMessageData_New.Substring(intindexTo + 1, strMessageData_New.Length - (intindexTo + 1))
                Dim OrderMsgKeyFTNHouse As String = strHeaderData + strMessageAfterHeader
                ' Record 0 is the column-name line and record 1 is the data row, so
                ' getFieldByName(1, name, 0) reads the row's value for the named column.
                Dim objRcHelper As New RecordHelper(OrderMsgKeyFTNHouse)
                Dim strClientId As String = objRcHelper.getFieldByName(1, "Client Id", 0)
                Dim strInternalRefNo As String = objRcHelper.getFieldByName(1, "Internal Ref. No.", 0)
                ' This is the inner Hashtable key, for example "C01^1234". Trade updates rebuild
                ' the same "client^…" shape to find it again.
                Dim strOrderKeyFTNHouse As String = strClientId.Trim() + "^" + strInternalRefNo.Trim()
                Dim strOenToken As String = objRcHelper.getFieldByName(1, "OENToken", 0)

                Dim strOEToken As String = objRcHelper.getFieldByName(1, "OEToken", 0)
                Dim strMarket As String = objRcHelper.getFieldByName(1, "Market", 0)

                Dim strExch As String = objRcHelper.getFieldByName(1, "Exch", 0)
                Dim strPendingQtyFTNHouse As String = objRcHelper.getFieldByName(1, "Pending Qty", 0)
                ' This is the outer map key, from OEToken, the exchange id and the market id, for
                ' example "500^1^2". FetchDataFromMemoryHash builds the same shape from its
                ' parameters.
                Dim StrtokenForOrderMapFTNHouse As String = strOEToken + "^" + gobjUtilityEMS.GetExchangeId(strExch) + "^" + gobjUtilityEMS.GetMarketId(strMarket)
                ' A new token with a non-blank client gets a fresh Hashtable holding a one-row
                ' list. Every other case, including a blank client id, goes through the update
                ' path below.
                If (strClientId.Trim() <> "" AndAlso StrtokenForOrderMapFTNHouse.Trim() <> "") AndAlso modMDI.gOrderMap.ContainsKey(StrtokenForOrderMapFTNHouse) = False Then


                    Dim htmemoryheader As New Hashtable
                    Dim objList As New List(Of String)
                    objList.Add(strMessageAfterHeader)

                    htmemoryheader.Add(strOrderKeyFTNHouse, objList)
                    modMDI.gOrderMap.Add(StrtokenForOrderMapFTNHouse, htmemoryheader)
                Else


                    ' Hashtable.Item returns Nothing for a missing key, so a token seen for the
                    ' first time with a blank client is created here rather than throwing.
                    Dim htHeader As Hashtable = CType(modMDI.gOrderMap.Item(StrtokenForOrderMapFTNHouse), Hashtable)
                    If htHeader Is Nothing Then
                        htHeader = New Hashtable
                        modMDI.gOrderMap.Add(StrtokenForOrderMapFTNHouse, htHeader)
                    End If
                    Dim objLst As List(Of String)
                    If htHeader.ContainsKey(strOrderKeyFTNHouse) = True Then
                        objLst = CType(htHeader.Item(strOrderKeyFTNHouse), List(Of String))
                    Else
                        objLst = New List(Of String)
                        htHeader.Add(strOrderKeyFTNHouse, objLst)
                    End If
                    Dim blnFound As Boolean = False
                    ' Only the first non-Nothing row in the list is handled: it is deleted or
                    ' replaced, and then the loop exits.
                    For intCounter As Integer = 0 To objLst.Count - 1
                        If objLst.Item(intCounter) IsNot Nothing Then
                            If bDeleteFlag = True Then
                                ' A delete takes out that row. The incoming row is added back only
                                ' if the order still has pending quantity and the message is not a
                                ' cancellation confirmation.
                                objLst.RemoveAt(intCounter)

                                ' When the list becomes empty, its key is removed and then added
                                ' again only when the row is worth keeping. This way fully traded
                                ' or cancelled orders leave no empty entry behind.
                                If objLst.Count = 0 Then
                                    htHeader.Remove(strOrderKeyFTNHouse)

                                    ' A blank transaction code counts as an open order here.
                                    ' Pending Qty must be numeric: CDbl of a non-numeric value
                                    ' throws into the Catch below.
                                    If pstrOrdTrnsCd.Trim() = "" OrElse (IsNumeric(pstrOrdTrnsCd) = True AndAlso pstrOrdTrnsCd <> StockConstants.ORDER_CANCELLATION_CONFIRMATION) Then
                                        If CDbl(strPendingQtyFTNHouse) > 0 Then
                                            objLst = New List(Of String)
                                            htHeader.Add(strOrderKeyFTNHouse, objLst)
                                            objLst.Add(strMessageAfterHeader)
                                        End If
                                    End If
                                Else
                                    ' A non-empty list after the delete only gets the new row
                                    ' appended, under the same cancellation and pending-quantity
                                    ' conditions.
                                    If pstrOrdTrnsCd <> StockConstants.ORDER_CANCELLATION_CONFIRMATION Then
                                        If CDbl(strPendingQtyFTNHouse) > 0 Then
                                            objLst.Add(strMessageAfterHeader)
                                        End If
                                    End If
                                End If
                            Else
                                ' Without a delete, the existing row is overwritten in place, so
                                ' an order keeps a single current row.
                                objLst.Item(intCounter) = strMessageAfterHeader
                            End If
                            blnFound = True
                            Exit For
                        Else
                            blnFound = False
                        End If

                    Next
                    ' An empty or newly created list has no row to replace, so the incoming row is
                    ' appended.
                    If objLst IsNot Nothing AndAlso blnFound = False Then
                        objLst.Add(strMessageAfterHeader)
                    End If

                End If


            Else
                ' This is the trade path: no order text is given, only the parsed trade record.
                If lobjTradeRecordHelper IsNot Nothing Then
                    Logger.WriteLog("In ListOrders TradeUpdate : UpdateInMemoryHashOnAutoRefresh : " + lobjTradeRecordHelper.GetActualData)
                    Dim strExchange As String = lobjTradeRecordHelper.getField(0, Constants.TradeBroadcastCols.EXCHANGE)
                    Dim strMarketSegCode As String = ""


                    Dim objRecordHelper As New RecordHelper(lobjTradeRecordHelper.GetActualData)
                    ' The market segment code is read from field 4 of the raw trade data. Together
                    ' with the token and exchange id it forms the outer key used by order updates.
                    strMarketSegCode = objRecordHelper.getField(0, 4).Trim
                    Dim strToken As String = lobjTradeRecordHelper.getField(0, Constants.TradeBroadcastCols.TOKEN)
                    Dim strOrderKeySymbol As String = strToken + "^" + gobjUtilityEMS.GetExchangeId(strExchange) + "^" + strMarketSegCode
                    Dim strExpDt As String = lobjTradeRecordHelper.getField(0, Constants.TradeBroadcastCols.EXPIRY_DATE)
                    ' Only the part after the first "^" is kept. Without a "^", IndexOf gives -1
                    ' and the whole value is used.
                    strExpDt = strExpDt.Substring(strExpDt.IndexOf("^") + 1, strExpDt.Length - (strExpDt.IndexOf("^") + 1))

                    Dim strClientId As String = lobjTradeRecordHelper.getField(0, Constants.TradeBroadcastCols.USER_OR_ADMIN)
                    ' For OWN or BROKER trades the USER_OR_ADMIN column holds a role rather than a
                    ' client, so the CLIENT_ID column is used instead.
                    If strClientId.ToUpper() = "OWN" Or strClientId.ToUpper() = "BROKER" Then
                        strClientId = lobjTradeRecordHelper.getField(0, Constants.TradeBroadcastCols.CLIENT_ID)
                    End If


                    ' This must equal the "clientId^internalRef" inner key written by the order
                    ' path, or no row is found and nothing changes.
                    Dim strClientOwnSymbol As String = strClientId.Trim + "^" + strExpDt.Trim
                    ' A missing token yields Nothing, and the ContainsKey check below then skips
                    ' the update.
                    Dim lminmemoryheader As Hashtable = modMDI.gOrderMap.Item(strOrderKeySymbol)
                    Dim strMessageToUpdate As String = CType(modMDI.gOrderMap.Item(strHeaderKey), String)

                    Dim sHeaderData As String = ""
                    Dim strHeadKey As String = ""
                    Dim intIndexFrom As Integer = -1
                    ' The second "~" segment of the stored header, the column names with their
                    ' trailing "~", is what the row positions below are read against.
                    If Not strMessageToUpdate Is Nothing Then
                        intIndexFrom = strMessageToUpdate.IndexOf("~")
                        sHeaderData = strMessageToUpdate.Substring(0, (strMessageToUpdate.IndexOf("~", 0) + 1))
                        intIndexFrom = sHeaderData.Length
                        strHeadKey = strMessageToUpdate.Substring(intIndexFrom, (strMessageToUpdate.IndexOf("~", intIndexFrom) - intIndexFrom) + 1)
                    End If
                    If Not lminmemoryheader Is Nothing AndAlso lminmemoryheader.ContainsKey(strClientOwnSymbol) Then
                        Dim objlist As List(Of String) = CType(lminmemoryheader.Item(strClientOwnSymbol), List(Of String))
                        For intloop As Integer = 0 To objlist.Count - 1
                            Dim sActKey As String = objlist.Item(intloop)
                            Dim strOrderDetailsToupdate As String = strHeadKey + sActKey
                            Dim objTradeRcHelper As RecordHelper = New RecordHelper(strOrderDetailsToupdate)
                            Dim strPrQty As String = objTradeRcHelper.getFieldByName(1, "Pending Qty", 0)
                            Dim sQty As String
                            Dim strPending As String
                            ' Quantity and pending quantity come from the trade record at the
                            ' positions held in mobjTradeNameLocationMap. Only the pending value
                            ' is used further down.
                            sQty = lobjTradeRecordHelper.getField(0, CInt(mobjTradeNameLocationMap("QTY")))
                            strPending = lobjTradeRecordHelper.getField(0, CInt(mobjTradeNameLocationMap("PENDING QTY")))
                            ' The row and the column names are split on "|" so that one column can
                            ' be rewritten by index and the row joined again.
                            Dim arrTradeMsg() As String = sActKey.Split("|")
                            Dim arrheadmsg() As String = strHeadKey.Split("|")
                            Dim intPendingIdx As Integer = -1
                            Dim intOeIdIdx As Integer = -1
                            Dim intTrgPrice As Integer = -1
                            Dim strkey As String = ""
                            ' The scan finds the positions of the OEID, Pending Qty and Trg Price
                            ' columns. Column names are compared after trimming spaces and "~".
                            For loopcount As Integer = 0 To arrheadmsg.Count - 1
                                strkey = arrheadmsg(loopcount)
                                strkey = strkey.Trim(" "c, "~"c)
                                If strkey = "OEID" Then
                                    intOeIdIdx = loopcount
                                ElseIf strkey = "Pending Qty " OrElse strkey = "Pending Qty" Then
                                    intPendingIdx = loopcount
                                ElseIf strkey.ToUpper = "Trg Price".ToUpper Then
                                    intTrgPrice = loopcount
                                Else

                                    ' The early exit is only checked on a column that matches none
                                    ' of the three names, and only once all three positions are
                                    ' known.
                                    If intPendingIdx > -1 AndAlso intOeIdIdx > -1 AndAlso intTrgPrice > -1 Then
                                        Exit For
                                    End If

                                End If


                            Next
                            ' A stop notification sets the row's trigger price to 0. If no Trg
                            ' Price column was found, the index is -1 and the exception is caught
                            ' below.
                            If CDbl(lobjTradeRecordHelper.getField(0, Constants.TradeBroadcastCols.NOTIFICATION_TYPE)) = StockConstants.ON_STOP_NOTIFICATION Then
                                arrTradeMsg(intTrgPrice) = 0
                            End If
                            ' While quantity is still pending, the row keeps its place with the
                            ' new pending quantity and the OENO as its OEID. Otherwise the row is
                            ' dropped.
                            If CDbl(strPending) > 0 Then
                                Dim strUpdateTrade As String
                                objTradeRcHelper.GetActualData()
                                If intPendingIdx >= 0 Then
                                    arrTradeMsg(intPendingIdx) = strPending
                                End If
                                If intOeIdIdx >= 0 Then
                                    arrTradeMsg(intOeIdIdx) = lobjTradeRecordHelper.getField(0, Constants.OenTradeBroadcastCols.OENO)
                                End If
                                strUpdateTrade = Join(arrTradeMsg, "|")
                                objlist.Item(intloop) = strUpdateTrade
                            Else
                                ' Removing the last row also removes the client key, and an empty
                                ' token Hashtable removes the token key from gOrderMap.
                                objlist.RemoveAt(intloop)
                                If objlist.Count = 0 Then
                                    lminmemoryheader.Remove(strClientOwnSymbol)
                                    If lminmemoryheader.Count = 0 Then
                                        modMDI.gOrderMap.Remove(strOrderKeySymbol)
                                    End If
                                End If
                            End If
                        Next

                    End If
                End If
            End If
            ' Reached on both paths, but not when an exception is thrown.
            Logger.WriteLog("Return ListOrders : UpdateInMemoryHashOnAutoRefresh : ")
        Catch ex As Exception
            Logger.WriteLog("UpdateInMemoryHashOnAutoRefresh OrderBook Exception" + ex.Message)
            Logger.WriteLog("UpdateInMemoryHashOnAutoRefresh OrderBook Exception" + ex.StackTrace)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds a full order-list message from gOrderMap for one token, exchange and market, or for
    ''' every token when these are blank. It can narrow the result to one client. It shows the
    ''' result through RefreshForm, or clears the list when nothing matches, and returns the
    ''' assembled text.
    ''' </summary>
    Private Function FetchDataFromMemoryHash(ByVal pstrToken As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal sClientId As String, ByVal pstrOrderNo As String) As String


        ' Skipped for administrators and when the selected status code is 4 or 5; in those cases
        ' the list is left as it is.
        If Not (gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso CDbl(mStrStatus(cboStatus.SelectedIndex, 0)) <> 5 AndAlso CDbl(mStrStatus(cboStatus.SelectedIndex, 0)) <> 4) Then Return ""

        Dim strclientData As String = ""
        Try
            Logger.WriteLog("In ListOrders : FetchDataFromMemoryHash : ")
            Dim lngcountrows As Integer = 0
            Dim StrsHeaderKeyData As String = ""
            Dim strNewHeader As String = ""
            Dim strTokenonExcAndseg As String
            Dim itrheader As IDictionaryEnumerator
            Dim itrclientdata As IDictionaryEnumerator
            Dim blNoparameter As Boolean = False
            ' The values are compared as strings, so any one of "", "0" or a value that sorts
            ' before "0" clears all three. This makes the lookup cover the whole map.
            If pstrToken <= "0" OrElse pstrExchangeId <= "0" OrElse pstrMarketId <= "0" Then
                pstrToken = ""
                pstrExchangeId = ""
                pstrMarketId = ""
            End If
            ' The header block stored by UpdateInMemoryHashOnAutoRefresh is split into its first
            ' segment (strNewHeader) and the rest (strsClientData). The column-name segment,
            ' without "~", goes into strHeaderColumns.
            Dim strHeaderData As String = CType(modMDI.gOrderMap.Item(strHeaderKey), String)
            Dim intIndexFrom As Integer = -1
            Dim strsClientData As String = ""
            Dim strHeaderColumns As String = ""
            If Not strHeaderData Is Nothing AndAlso strHeaderData.Trim <> "" Then
                intIndexFrom = strHeaderData.IndexOf("~")
                strNewHeader = strHeaderData.Substring(0, (modMDI.gOrderMap.Item(strHeaderKey).IndexOf("~", 0) + 1))
                If Not strNewHeader Is Nothing AndAlso strNewHeader.Trim <> "" Then
                    strsClientData = strHeaderData.Remove(0, strNewHeader.Length)
                    intIndexFrom = strsClientData.IndexOf("~")
                    strHeaderColumns = strsClientData.Substring(0, intIndexFrom)
                End If
            Else
                Logger.WriteLog("In ListOrders : FetchDataFromMemoryHash :strsHeaderKeyData Nothing or blank ")
            End If
            ' Without a token, every token entry in the map is walked.
            If pstrToken = "" AndAlso pstrExchangeId = "" AndAlso pstrMarketId = "" Then
                blNoparameter = True
                itrheader = modMDI.gOrderMap.GetEnumerator()
                While itrheader.MoveNext
                    strTokenonExcAndseg = CType(itrheader.Key, String)
                    ' The header entry is a String, not a Hashtable, so it is skipped.
                    If strTokenonExcAndseg = strHeaderKey Then

                    Else
                        Dim htData As Hashtable = CType(itrheader.Value, Hashtable)
                        itrclientdata = htData.GetEnumerator()

                        While itrclientdata.MoveNext
                            Dim strUserData As String = CType(itrclientdata.Key, String)
                            Dim intCltDataIndex As Integer = strUserData.IndexOf("^")
                            ' Inner keys are "client^ref", and only the client part is compared. A
                            ' key with no "^" makes Substring throw into the Catch.
                            strUserData = strUserData.Substring(0, strUserData.IndexOf("^", 0))
                            ' A row passes when no client filter is given, when the stored client
                            ' is blank, or when the clients match ignoring case.
                            If sClientId.Trim() = "" OrElse strUserData.Trim = "" OrElse sClientId.ToUpper() = strUserData.ToUpper Then

                                Dim lstUserData As List(Of String) = CType(itrclientdata.Value, List(Of String))
                                If lstUserData.Count > 0 Then
                                    For NewLoopCount As Integer = 0 To lstUserData.Count - 1
                                        Dim strActualuserData As String = lstUserData.Item(NewLoopCount)
                                        Dim strFinalUserData As String = strHeaderColumns + "~" + strActualuserData
                                        Dim objrcHelper As New RecordHelper(strFinalUserData)
                                        ' The row is parsed against the column names only to read
                                        ' its User/Admin value for the own-orders filter.
                                        Dim strRole As String = objrcHelper.getFieldByName(1, "User/Admin", 0)
                                        If Not gbLtdMsgSend Then
                                            If IsOwnFiltered AndAlso strRole.ToUpper() <> gobjUtilityLoginDetails.UserLoginId.ToUpper() Then
                                                Continue For
                                            End If
                                        Else
                                            ' With gbLtdMsgSend set, the own-orders filter applies
                                            ' only to normal users in the admin menu. Otherwise it
                                            ' applies whenever IsOwnFiltered is set.
                                            If gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_NORMAL AndAlso gblnIsAdminMenu = True Then
                                                If IsOwnFiltered AndAlso strRole.ToUpper() <> gobjUtilityLoginDetails.UserLoginId.ToUpper() Then
                                                    Continue For
                                                End If
                                            End If
                                        End If

                                        ' Rows are joined with "~" between them and stray "~"
                                        ' marks removed. For example, rows "A|1" then "B|2" give
                                        ' "A|1", then "A|1~B|2". A first row starting with "~"
                                        ' replaces the buffer with the row, "~" removed.
                                        If strActualuserData.Substring(0, 1) <> "~" AndAlso lngcountrows <> 0 Then

                                            If strActualuserData.Substring(strActualuserData.Length - 1, 1) = "~" Then
                                                strActualuserData = strActualuserData.Replace("~", "")
                                            End If
                                            strclientData += "~"
                                            strclientData += strActualuserData

                                        ElseIf strActualuserData.Substring(0, 1) = "~" AndAlso lngcountrows = 0 Then
                                            strclientData = strActualuserData.Replace("~", "")
                                            strclientData.Trim()
                                        Else

                                            ' This covers the first row when it does not start
                                            ' with "~", and later rows that do. A trailing "~" is
                                            ' moved in front of the row with all "~" stripped, so
                                            ' "X|9~" is appended as "~X|9".
                                            Dim strOrdData As String = lstUserData.Item(NewLoopCount)
                                            If strOrdData.Substring(strOrdData.Length - 1, 1) = "~" Then
                                                strOrdData = strOrdData.Replace("~", "")
                                                strclientData += "~"
                                            End If
                                            strclientData += strOrdData

                                        End If
                                        ' The counter is shared across all tokens and clients. It
                                        ' decides whether a row is the first one, and it feeds the
                                        ' header's count field.
                                        lngcountrows += 1
                                        If NewLoopCount = lstUserData.Count - 1 Then
                                            Exit For
                                        End If
                                    Next
                                End If
                            Else
                                Continue While
                            End If

                        End While
                    End If
                End While

            Else
                If pstrToken <> "" AndAlso pstrExchangeId <> "" AndAlso pstrMarketId <> "" Then

                    Dim oEnToken As String = pstrToken + "^" + pstrExchangeId + "^" + pstrMarketId
                    ' Only the one token entry is read. Its rows pass through the same client,
                    ' own-orders and join rules as in the full scan above.
                    If modMDI.gOrderMap.ContainsKey(oEnToken) Then
                        Dim htOenToken As Hashtable = CType(modMDI.gOrderMap.Item(oEnToken), Hashtable)
                        itrclientdata = htOenToken.GetEnumerator()
                        While itrclientdata.MoveNext
                            Dim strUserData As String = CType(itrclientdata.Key, String)
                            Dim strotherUser As String = ""
                            ' A blank inner key yields a blank client, which lets every client
                            ' filter through.
                            If strUserData.Trim <> "" Then
                                strotherUser = strUserData.Substring(0, strUserData.IndexOf("^"))
                            End If
                            If sClientId.Trim() = "" OrElse strotherUser.Trim = "" OrElse sClientId.ToUpper() = strotherUser.ToUpper Then
                                Dim lstUserData As List(Of String) = CType(itrclientdata.Value, List(Of String))
                                If lstUserData.Count > 0 Then
                                    For NewLoopCount As Integer = 0 To lstUserData.Count - 1
                                        Dim stractualUserData As String = lstUserData.Item(NewLoopCount)
                                        Dim stractualUserData_New As String = strHeaderColumns + "~" + stractualUserData
                                        Dim objNewRecHelper As RecordHelper = New RecordHelper(stractualUserData_New)
                                        Dim sRole As String = objNewRecHelper.getFieldByName(1, "User/Admin", 0)
                                        If Not gbLtdMsgSend Then
                                            If IsOwnFiltered AndAlso sRole.ToUpper() <> gobjUtilityLoginDetails.UserLoginId.ToUpper() Then
                                                Continue For
                                            End If
                                        Else
                                            If gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_NORMAL AndAlso gblnIsAdminMenu = True Then
                                                If IsOwnFiltered AndAlso sRole.ToUpper() <> gobjUtilityLoginDetails.UserLoginId.ToUpper() Then
                                                    Continue For
                                                End If
                                            End If
                                        End If

                                        If stractualUserData.Substring(0, 1) <> "~" AndAlso lngcountrows <> 0 Then

                                            If stractualUserData.Substring(stractualUserData.Length - 1, 1) = "~" Then
                                                stractualUserData = stractualUserData.Replace("~", "")
                                            End If
                                            strclientData += "~"
                                            strclientData += stractualUserData

                                        ElseIf stractualUserData.Substring(0, 1) = "~" AndAlso lngcountrows = 0 Then
                                            strclientData = stractualUserData.Replace("~", "")
                                            strclientData.Trim()
                                        Else

                                            Dim strOrdData As String = lstUserData.Item(NewLoopCount)
                                            If strOrdData.Substring(strOrdData.Length - 1, 1) = "~" Then
                                                strOrdData = strOrdData.Replace("~", "")
                                                strclientData += "~"
                                            End If
                                            strclientData += strOrdData

                                        End If
                                        lngcountrows += 1
                                        If NewLoopCount = lstUserData.Count - 1 Then
                                            Exit For
                                        End If
                                    Next
                                End If
                            Else
                                Continue While
                            End If

                        End While

                    End If

                End If
            End If

            ' The header is added only when at least one row was collected. An empty result goes
            ' straight to ClearList.
            If Not strclientData.Trim = "" Then

                If Not strHeaderData Is Nothing Then
                    Dim objrchelper As New RecordHelper(strNewHeader)
                    ' In the first header segment, field 2 becomes the row count plus one and
                    ' field 4 becomes "-1". Three collected rows therefore write 4.
                    objrchelper.setField(0, 2, lngcountrows + 1)
                    objrchelper.setField(0, 4, "-1")
                    Dim struserNewHead As String = ""
                    ' Only the first five fields of that segment are kept when it is rebuilt as a
                    ' pipe-joined line.
                    struserNewHead = objrchelper.getField(0, 0) + "|" + objrchelper.getField(0, 1) + "|" + objrchelper.getField(0, 2) + "|" + objrchelper.getField(0, 3) + "|" + objrchelper.getField(0, 4)
                    strsClientData = struserNewHead + "~" + strsClientData
                    ' When the header text ends with "~" and the rows start with "~", one "~" is
                    ' dropped so that no empty record appears between them.
                    If strsClientData.Substring(strsClientData.Length - 1, 1) = "~" AndAlso strclientData.Substring(0, 1) = "~" Then
                        Dim strnewClientData As String = strclientData.Substring(1, strclientData.Length - 1)
                        strclientData = strnewClientData
                    End If
                    strclientData = strsClientData + strclientData
                    ' The assembled message always ends with "~" before it is handed on.
                    If Not strclientData.Substring(strclientData.Length - 1, 1) = "~" Then
                        strclientData += "~"
                    End If
                End If

            End If
            Logger.WriteLog("ListOrders b4 RefreshForm : FetchDataFromMemoryHash : count  " + lngcountrows.ToString())
            If Not strclientData.Trim = "" Then
                ' The "InMemory" tag goes with the text to RefreshForm.
                RefreshForm(strclientData, "InMemory")
            Else
                ClearList(Nothing)
                Logger.WriteLog("Else ListOrders : FetchDataFromMemoryHash " + strclientData)
            End If
            Logger.WriteLog("Return  ListOrders  : FetchDataFromMemoryHash ")

        Catch ex As Exception
            Logger.WriteLog("Error in FetchDataFromMemoryHash : " + ex.Message)
        End Try
        ' Returns "" when the guard rejects the call. After a caught exception it returns whatever
        ' was built up to that point.
        Return strclientData
    End Function
    ''' <summary>
    ''' Recomputes the quantity, pending quantity and order value totals from the rows currently in
    ''' ctlInheritedList.
    ''' </summary>
    Private Sub ReCalculateTotals()
        ' Uses the same user and menu condition as UpdateInMemoryHashOnAutoRefresh, so totals are
        ' rebuilt only in the modes where the in-memory book is kept.
        If Not (gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gbAllInMemory OrElse gblnIsAdminMenu = False)) Then Exit Sub
        Dim lngCount As Integer = 0
        ' The status-bar panels are blanked first. With an empty list the loop never runs, so they
        ' stay blank and all totals stay zero.
        sbpPendingQty.Text = ""
        sbpQty.Text = ""
        sbarTotal.Text = ""
        sbpValue.Text = ""
        ' The totals are reset before summing. Without this, each rebuild would add onto the
        ' previous totals.
        mlngTotalQty = 0
        mlngTotalPendingQty = 0
        mdmlTotalOrderValue = 0
        ' Each row index from 0 to the item count minus one is passed to CalculateTotals with
        ' False, which builds the totals up again row by row.
        For lngCount = 0 To ctlInheritedList.GetItemCount() - 1 Step 1
            With ctlInheritedList
                CalculateTotals(lngCount, False)
            End With

        Next
    End Sub
End Class
