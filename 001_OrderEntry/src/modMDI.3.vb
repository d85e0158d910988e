' Builds the pipe-delimited request strings the client sends to its server: the connect line, OPEN
' requests for visible multi-leg market watch, index and auction windows, and OPENMBP/CLOSEMBP
' market-by-price subscriptions. Every builder reads global form references and the login and
' connection parameter objects, so those must be set before any call. GetMBPMessageString turns
' one or two token entries into keys of the form field2^exchangeId^field0. It then blanks any key
' already held by another open window's token collection, so one scrip is not subscribed twice.
' GetAllMBP_MessageString instead gathers the union of keys from several windows, and
' SendMBPMessageForALL sends that union in one message. Most failures are swallowed and yield
' Nothing or an empty string instead of an exception.
Imports System.Text
Imports System.Collections.Generic
Imports System.Collections
Imports Utilities
Imports Utilities.UtilitiesHelper.CsvReader
Imports System.Threading.Thread
Imports Constants
Imports Utilities.UtilitiesHelper.ConvertUtility
Imports DataForStocks
Imports UserAlerts
Imports GUI
Imports Infrastructure

Partial Module modMDI


#Region "Variables"

#End Region

#Region "Login Function"
    ''' <summary>
    ''' The result is the literal CONNECT, the user id from the login details, the login key from
    ''' the connection parameters, then fixed trailing fields, all joined by "|". No separator is
    ''' escaped, so a "|" inside either value would shift the fields.
    ''' </summary>
    Public Function GetConnectMessage() As String
        Dim lobjMsg As New Text.StringBuilder
        With lobjMsg
            .Append("CONNECT|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|TCP|N|||Y|")
        End With
        Return lobjMsg.ToString()
    End Function

#End Region

#Region "GetMessageString Functions"
    ''' <summary>
    ''' This call GetMessage String of Multi leg MW, It is basically to call Refresh Scrip Function
    ''' </summary>
    Public Function GetOpenMWMessage() As String()
        ' Each visible multi-leg market watch child gives one string: OPEN, the user id from the
        ' connection parameters (not from the login details), the login key, the market watch id,
        ' then GetAllSecurities. The securities are appended with no separator after them, so
        ' their own format decides the tail. Any exception is swallowed and the function returns
        ' Nothing rather than an empty array, so callers must test for Nothing.
        Try
            Dim objMsgArray As New ArrayList
            ' The For Each converts every MDI child to cmpForm. A child of another type throws,
            ' which lands in the Catch and makes the whole call return Nothing.
            For Each frm As cmpForm In gfrmMDIMain.MdiChildren
                If frm.GetType() Is GetType(frmMultiLegMW) AndAlso frm.Visible Then
                    Dim objmw As frmMultiLegMW = DirectCast(frm, frmMultiLegMW)
                    Dim objmsg As New Text.StringBuilder
                    objmsg.Append("OPEN").Append(StockConstants.COLUMNSEPARATOR)
                    objmsg.Append(gobjUtilityConnParameters.UserId).Append(StockConstants.COLUMNSEPARATOR)
                    objmsg.Append(gobjUtilityConnParameters.LoginKeyValue).Append(StockConstants.COLUMNSEPARATOR)
                    objmsg.Append(objmw.MarketWatchId).Append(StockConstants.COLUMNSEPARATOR)
                    objmsg.Append(objmw.GetAllSecurities)
                    objMsgArray.Add(objmsg.ToString)
                End If
            Next
            ' Only the exact type is matched, because GetType() Is is used, not TypeOf, so
            ' subclasses are skipped. With no visible window the result is an empty String array,
            ' not Nothing.
            Return objMsgArray.ToArray(GetType(String))
        Catch ex As Exception

        End Try
        Return Nothing
    End Function

#End Region

#Region "MBP Functions"

    ''' <summary>
    ''' This function will Check if a indexMessage has already been sent to server or not. It is very important to that while refreshing netpostion we would see if we have sent a mesage for index to server or not. If is not send then we neeed to send AN OpenMessage of Indies so that we would be able to get IndexData. also if we are sending open message for index then we need to know if it has alerady been been send or not so that we do not send it again and again.
    ''' </summary>
    Public Function CheckifIndexMessageAlreadySent(ByVal pobjCalledFrom As modMDI.MBPMessageCalledFrom, ByVal pintIndexID As Integer) As Boolean

        'If it is IndexControl then there is no need to check its own tokendIndices in it's own tokens list.
        If pobjCalledFrom <> modMDI.MBPMessageCalledFrom.IndexControl Then
            'Start with the IndexControl, where we have sent indexMessage already
            For lintIndexInPanel As Integer = 0 To gfrmMDIMain.pnlIndicesContainer.Controls.Count - 1
                ' DirectCast assumes every control in the indices panel is an IndexInfoControl. No
                ' Try surrounds this loop, so any other control type raises to the caller.
                Dim objIndicesCtrl As IndexInfoControl = DirectCast(gfrmMDIMain.pnlIndicesContainer.Controls(lintIndexInPanel), IndexInfoControl)
                If objIndicesCtrl.IndiceNameTag IsNot Nothing AndAlso objIndicesCtrl.IndiceNameTag.Trim.Length > 0 Then
                    ' The panel tag is trimmed and upper-cased before the lookup, so the lookup
                    ' table must hold names in upper case for a match. The id of the entry found
                    ' is then compared with pintIndexID.
                    Dim objIndices As UtilitiesHelper.Indices = CType(gobjUtilityScript.gobjIndicesByName.Item(objIndicesCtrl.IndiceNameTag.Trim().ToUpper), UtilitiesHelper.Indices)
                    If objIndices IsNot Nothing Then
                        If objIndices.Id = pintIndexID Then
                            Return True
                        End If
                    End If
                End If
            Next
        End If

        'Now we Will check if We have already sent Index Message for the AlertControl.
        If pobjCalledFrom <> modMDI.MBPMessageCalledFrom.UserAlert Then
            ' This second source is checked for every caller except UserAlert, and the panel loop
            ' above is skipped only for IndexControl. So a caller never finds the index in its own
            ' list, only in the other one.
            Dim lIndexIDs As ArrayList = gobjUserAlertController.IndicesColl()
            If lIndexIDs IsNot Nothing AndAlso lIndexIDs.Count > 0 Then
                For lintK As Integer = 0 To lIndexIDs.Count - 1
                    ' Each element of the alert controller's ArrayList is compared with the
                    ' integer id. For example, an id of 12 with the list {7, 12} returns True on
                    ' the second element.
                    If pintIndexID = lIndexIDs.Item(lintK) Then
                        Return True
                    End If
                Next
            End If
        End If
        ' False means neither the index panel nor the alert list holds the id, and the caller
        ' should send its own index open message.
        Return False
    End Function

    ''' <summary>
    ''' This Function will Check To see if at any time script is already received by MBP Form or not.
    ''' </summary>
    Public Function CheckIfScripPresentInMBP(ByVal pintExchangeID As Integer, ByVal pintMarketID As Integer, ByVal pintToken As Integer) As Boolean
        ' A market-by-price form that is missing or hidden counts as not holding the scrip, even
        ' if it was loaded earlier.
        If gfrmMarketByPrice IsNot Nothing AndAlso gfrmMarketByPrice.Visible Then
            Return gfrmMarketByPrice.Is_ScripPresent(pintExchangeID, pintMarketID, pintToken)
        End If
        Return False
    End Function


    ''' <summary>
    ''' This Funtion will generate GetMessage String used for both MBP and from NetPosition 
    ''' </summary>
    Public Function GetMBPMessageString(ByVal pobjCalledFrom As modMDI.MBPMessageCalledFrom, Optional ByVal pblnOpen As Boolean = True, Optional ByVal pstrTokenString As String = "") As String
        Try


            Dim strAllTokenArray As String()
            Dim objString As String
            Dim lstrKey As String = ""
            Dim lstrKey2 As String = ""

            Dim lstrExchange As String

            Dim lstrTokens As String
            Dim lstrToken2 As String
            Dim lstrMessage As String = ""
            Dim lstrOpenClose As String = ""

            ' pstrTokenString holds up to two "~"-separated entries, each split on "|". Fields 0,
            ' 2 and 4 must exist, or the index error goes to the outer Catch and "" is returned.
            ' With three or more entries only the first is used, because the second entry is read
            ' only when the length is exactly 2.
            If pstrTokenString.Trim.Length > 0 Then
                strAllTokenArray = pstrTokenString.Split(CChar("~"))

                objString = strAllTokenArray(0)
                Dim objMsg() As String = objString.Split(CChar("|"))
                lstrTokens = objMsg(0)
                lstrToken2 = objMsg(2)
                lstrExchange = gobjUtilityEMS.GetExchangeId(objMsg(4))
                ' The key is field2, the exchange id from GetExchangeId(field4), then field0,
                ' joined by "^". For example, entry "f0|f1|f2|f3|f4" becomes "f2^" &
                ' GetExchangeId("f4") & "^f0". This is the same format used to look keys up in the
                ' other windows' token collections.
                lstrKey = lstrToken2 & "^" & lstrExchange & "^" & lstrTokens
                lstrMessage = lstrKey
                If strAllTokenArray.Length = 2 Then
                    objString = strAllTokenArray(1)
                    objMsg = objString.Split(CChar("|"))
                    lstrTokens = objMsg(0)
                    lstrToken2 = objMsg(2)
                    lstrExchange = gobjUtilityEMS.GetExchangeId(objMsg(4))
                    lstrKey2 = lstrToken2 & "^" & lstrExchange & "^" & lstrTokens
                    lstrMessage = lstrMessage & "~" & lstrKey2
                End If
            End If

            ' When the visible market-by-price form already subscribes to the first key, the whole
            ' request is dropped, including the second key. Only lstrKey is compared here, never
            ' lstrKey2.
            If pobjCalledFrom <> modMDI.MBPMessageCalledFrom.MBP Then
                If gfrmMarketByPrice IsNot Nothing AndAlso gfrmMarketByPrice.Visible Then
                    strAllTokenArray = gfrmMarketByPrice.TokenString.Split(CChar("~"))
                    If lstrKey = GetTEMKeyFormatKeyFrom_MBP_Key(strAllTokenArray(0)) Then
                        lstrKey = ""
                        lstrKey2 = ""
                        lstrMessage = ""
                    End If
                    If strAllTokenArray.Length > 1 Then
                        If lstrKey = GetTEMKeyFormatKeyFrom_MBP_Key(strAllTokenArray(1)) Then  ' To Make sure that we send only one Message 
                            lstrKey = ""
                            lstrKey2 = ""
                            lstrMessage = ""
                        End If
                    End If
                End If
            End If
            ' Each later block skips itself for its own caller, so a window is never stopped by
            ' its own collection. A key found in another window's collection is blanked alone, and
            ' the message is rebuilt as key~key2. If the first key is blanked, the result looks
            ' like "~K2".
            If pobjCalledFrom <> modMDI.MBPMessageCalledFrom.NetPosition Then
                If gblnRefreshMTM Then
                    Try
                        If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
                            Dim objfrmNetPosition As frmListNetPosition = DirectCast(gfrmPopupWinColl.Item("frmListNetPosition"), frmListNetPosition)
                            If objfrmNetPosition IsNot Nothing AndAlso objfrmNetPosition.Visible Then
                                If objfrmNetPosition.TokenColl IsNot Nothing Then
                                    If objfrmNetPosition.TokenColl.Contains(lstrKey) Then
                                        lstrKey = ""
                                    End If
                                    If objfrmNetPosition.TokenColl.Contains(lstrKey2) Then
                                        lstrKey2 = ""
                                    End If
                                End If
                                ' This rebuild runs even when TokenColl is Nothing. A one-entry
                                ' request "K1" therefore becomes "K1~", and a message emptied by
                                ' the check above becomes "~".
                                lstrMessage = lstrKey & "~" & lstrKey2
                            End If
                        End If

                    Catch objex As Exception


                    End Try


                End If
            End If
            ' The trade-wise net position window is checked the same way as the net position
            ' window, and only while gblnRefreshMTM is set. Its exceptions are swallowed, so a
            ' failed check just leaves the keys as they were.
            If pobjCalledFrom <> modMDI.MBPMessageCalledFrom.NetPosition_TradeWise Then
                If gblnRefreshMTM Then
                    Try
                        Dim objfrmNetPosition As frmListNetPosition_TradeWise
                        If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition_TradeWise") Then
                            objfrmNetPosition = DirectCast(gfrmPopupWinColl.Item("frmListNetPosition_TradeWise"), frmListNetPosition_TradeWise)
                            If objfrmNetPosition IsNot Nothing AndAlso objfrmNetPosition.Visible Then
                                If objfrmNetPosition.TokenColl IsNot Nothing Then
                                    If objfrmNetPosition.TokenColl.Contains(lstrKey) Then
                                        lstrKey = ""
                                    End If
                                    If objfrmNetPosition.TokenColl.Contains(lstrKey2) Then
                                        lstrKey2 = ""
                                    End If
                                End If
                                lstrMessage = lstrKey & "~" & lstrKey2
                            End If
                        End If

                    Catch objex As Exception
                    End Try
                End If
            End If


            ' The online MTM window's collection is consulted only while gblnOnlineMTMPL is on. It
            ' is tested through the global form variable, with no visibility check.
            If pobjCalledFrom <> MBPMessageCalledFrom.OnlineMTMPL Then
                If gblnOnlineMTMPL Then
                    Try
                        If gfrmOnlineMTMPL IsNot Nothing AndAlso gfrmOnlineMTMPL.TokenColl IsNot Nothing Then
                            If gfrmOnlineMTMPL.TokenColl.Contains(lstrKey) Then
                                lstrKey = ""
                            End If
                            If gfrmOnlineMTMPL.TokenColl.Contains(lstrKey2) Then
                                lstrKey2 = ""
                            End If
                            lstrMessage = lstrKey & "~" & lstrKey2
                        End If

                    Catch ex As Exception

                    End Try
                End If
            End If
            If pobjCalledFrom <> modMDI.MBPMessageCalledFrom.QuoteEntry Then
                ' Quote-strategy keys are checked only while gblnAutoQuoteEntry is set. The null
                ' test is on gobjfrmQuoteStrategies, but the collection is read through
                ' frmQuoteStrategies.
                If gblnAutoQuoteEntry Then
                    Try
                        If gobjfrmQuoteStrategies IsNot Nothing AndAlso frmQuoteStrategies.TokenColl IsNot Nothing Then
                            If frmQuoteStrategies.TokenColl.Contains(lstrKey) Then
                                lstrKey = ""
                            End If
                            If frmQuoteStrategies.TokenColl.Contains(lstrKey2) Then
                                lstrKey2 = ""
                            End If
                            lstrMessage = lstrKey & "~" & lstrKey2
                        End If
                    Catch ex As Exception

                    End Try
                End If

            End If

            If pobjCalledFrom <> MBPMessageCalledFrom.UserAlert Then
                ' An empty user alert collection is skipped entirely, so lstrMessage is not
                ' rebuilt here. The collection is fetched again on each Contains call.
                If gobjUserAlertController IsNot Nothing AndAlso gobjUserAlertController.TokenColl().Count > 0 Then
                    If gobjUserAlertController.TokenColl().Contains(lstrKey) Then
                        lstrKey = ""
                    End If
                    If gobjUserAlertController.TokenColl().Contains(lstrKey2) Then
                        lstrKey2 = ""
                    End If
                    lstrMessage = lstrKey & "~" & lstrKey2
                End If
            End If
            If pobjCalledFrom <> modMDI.MBPMessageCalledFrom.OrderSlicing Then
                ' Order slicing is consulted whatever the flags are, and it has no inner Try. A
                ' failure here reaches the outer Catch and returns "" for the whole request.
                If frmOrderSlicing.TokenColl() IsNot Nothing AndAlso frmOrderSlicing.TokenColl().Count > 0 Then
                    If frmOrderSlicing.TokenColl().Contains(lstrKey) Then
                        lstrKey = ""
                    End If
                    If frmOrderSlicing.TokenColl().Contains(lstrKey2) Then
                        lstrKey2 = ""
                    End If
                    lstrMessage = lstrKey & "~" & lstrKey2
                End If
            End If
            If pobjCalledFrom <> modMDI.MBPMessageCalledFrom.MultiLegOrderEntry Then
                ' The multi-leg order entry form is matched through its mobjTokenList field, and
                ' only when that list holds at least one key.
                If Not gobjfrmmultilegorderEntry Is Nothing Then
                    If Not gobjfrmmultilegorderEntry.mobjTokenList Is Nothing AndAlso gobjfrmmultilegorderEntry.mobjTokenList.Count > 0 Then
                        If gobjfrmmultilegorderEntry.mobjTokenList.Contains(lstrKey) Then
                            lstrKey = ""
                        End If
                        If gobjfrmmultilegorderEntry.mobjTokenList.Contains(lstrKey2) Then
                            lstrKey2 = ""
                        End If
                        lstrMessage = lstrKey & "~" & lstrKey2
                    End If
                End If

            End If

            ' The ZALVITRO and NSE index dictionaries are keyed in the same key format. Keys found in
            ' them are dropped from the request.
            If pobjCalledFrom <> modMDI.MBPMessageCalledFrom.SensexFileLog Then
                ' This index dictionary filter is skipped only when the caller is SensexFileLog.
                ' Here lstrKey and lstrKey2 are blanked, but lstrMessage is not rebuilt.
                If Not gdctcollZALVITROIndices Is Nothing Then
                    If gdctcollZALVITROIndices.ContainsKey(lstrKey) Then
                        lstrKey = ""
                    End If
                    If gdctcollZALVITROIndices.ContainsKey(lstrKey2) Then
                        lstrKey2 = ""
                    End If
                End If
                If Not gdctcollNSEIndices Is Nothing Then
                    If gdctcollNSEIndices.ContainsKey(lstrKey) Then
                        lstrKey = ""
                    End If
                    If gdctcollNSEIndices.ContainsKey(lstrKey2) Then
                        lstrKey2 = ""
                    End If
                End If
            End If

            ' Stripping "~" only decides whether anything is left. "~" alone counts as empty and
            ' returns "". "K1~" is sent untrimmed, so the trailing separator goes out too.
            If Not String.IsNullOrWhiteSpace(lstrMessage.Trim("~"c)) Then
                If pblnOpen Then
                    lstrOpenClose = "OPENMBP|"
                Else
                    lstrOpenClose = "CLOSEMBP|"
                End If

                ' For example, with pblnOpen False and keys K1 and K2 left, the result is
                ' "CLOSEMBP|" & user & "|" & loginKey & "|K1~K2".
                Return lstrOpenClose & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & lstrMessage
            Else
                Logger.WriteLog("Some how MBPTokenString  is blank in GetMessageString Function")
                Return ""
            End If

        Catch ex As Exception
            ' Any parse or lookup failure is logged and turned into "", the same value returned
            ' when every key was filtered out.
            Logger.WriteLog("Error While creating Message string in MBP " + ex.Message.ToString)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Gathers keys from the market-by-price form, both net position windows, online MTM, quote
    ''' strategies and user alerts. Order slicing, multi-leg entry and the index dictionaries are
    ''' not read here. colMessages holds each key followed by a separate "~" item, and Contains
    ''' checks only earlier keys.
    ''' </summary>
    Private Function GetAllMBP_MessageString(ByVal pblnOpen As Boolean) As String
        Try
            Dim lstrKey As String = ""
            Dim lstrOpenClose As String = ""
            Dim colMessages As New ArrayList
            Dim tempArray() As String
            If gfrmMarketByPrice IsNot Nothing AndAlso gfrmMarketByPrice.Visible Then
                If gfrmMarketByPrice.TokenString IsNot Nothing Then
                    tempArray = gfrmMarketByPrice.TokenString.Split(CChar("~"))
                    For j As Integer = 0 To tempArray.Length - 1
                        ' Market-by-price keys go through GetTEMKeyFormatKeyFrom_MBP_Key so they
                        ' match the format of the other windows' keys. They are not trimmed or
                        ' upper-cased like the net position keys, so two keys that differ only in
                        ' case are both kept.
                        lstrKey = GetTEMKeyFormatKeyFrom_MBP_Key(tempArray(j))

                        If Not colMessages.Contains((lstrKey)) Then
                            colMessages.Add((lstrKey))
                            colMessages.Add("~")
                        End If
                    Next
                End If
            End If


            ' The net position windows add keys only while gblnRefreshMTM is set and the window is
            ' visible. For example, market-by-price keys K1 and K2 plus net position keys K2 and
            ' K3 give the list K1,~,K2,~,K3,~.
            If gblnRefreshMTM Then
                Try
                    Dim objfrmNetPosition As frmListNetPosition
                    If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
                        objfrmNetPosition = DirectCast(gfrmPopupWinColl.Item("frmListNetPosition"), frmListNetPosition)

                        If objfrmNetPosition IsNot Nothing AndAlso objfrmNetPosition.Visible Then
                            If objfrmNetPosition.TokenColl IsNot Nothing Then
                                For j As Integer = 0 To objfrmNetPosition.TokenColl.Count - 1
                                    If Not colMessages.Contains(CStr(objfrmNetPosition.TokenColl.Item(j)).Trim.ToUpper) Then
                                        colMessages.Add(CStr(objfrmNetPosition.TokenColl.Item(j)).Trim.ToUpper)
                                        colMessages.Add("~")

                                    End If
                                Next
                            End If
                        End If
                    End If

                    Dim objfrmNetPosition_TW As frmListNetPosition_TradeWise
                    If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition_TradeWise") Then
                        objfrmNetPosition_TW = DirectCast(gfrmPopupWinColl.Item("frmListNetPosition_TradeWise"), frmListNetPosition_TradeWise)

                        If objfrmNetPosition_TW IsNot Nothing AndAlso objfrmNetPosition_TW.Visible Then
                            If objfrmNetPosition_TW.TokenColl IsNot Nothing Then
                                For j As Integer = 0 To objfrmNetPosition_TW.TokenColl.Count - 1
                                    If Not colMessages.Contains(CStr(objfrmNetPosition_TW.TokenColl.Item(j)).Trim.ToUpper) Then
                                        colMessages.Add(CStr(objfrmNetPosition_TW.TokenColl.Item(j)).Trim.ToUpper)
                                        colMessages.Add("~")

                                    End If
                                Next
                            End If
                        End If
                    End If
                Catch objex As Exception
                End Try
            End If

            If gblnOnlineMTMPL Then
                Try
                    If gfrmOnlineMTMPL IsNot Nothing AndAlso gfrmOnlineMTMPL.TokenColl IsNot Nothing Then
                        For j As Integer = 0 To gfrmOnlineMTMPL.TokenColl.Count - 1
                            If Not colMessages.Contains(CStr(gfrmOnlineMTMPL.TokenColl.Item(j)).Trim.ToUpper) Then
                                colMessages.Add(CStr(gfrmOnlineMTMPL.TokenColl.Item(j)).Trim.ToUpper)
                                colMessages.Add("~")
                            End If
                        Next
                    End If
                Catch ex As Exception

                End Try
            End If
            ' Quote-strategy items are added as they are, without CStr, Trim or ToUpper. Their
            ' duplicate check is therefore exact, unlike the normalised checks of the other
            ' sources.
            If gblnAutoQuoteEntry Then
                Try
                    If gobjfrmQuoteStrategies IsNot Nothing AndAlso frmQuoteStrategies.TokenColl IsNot Nothing Then
                        For j As Integer = 0 To frmQuoteStrategies.TokenColl.Count - 1

                            If Not colMessages.Contains(frmQuoteStrategies.TokenColl.Item(j)) Then
                                colMessages.Add(frmQuoteStrategies.TokenColl.Item(j))
                                colMessages.Add("~")
                            End If
                        Next
                    End If
                Catch ex As Exception

                End Try

            End If

            ' User alert keys are added whether or not any flag is set, and outside any inner Try.
            ' A failure here skips the rest and returns "" through the outer Catch.
            If gobjUserAlertController IsNot Nothing AndAlso gobjUserAlertController.TokenColl() IsNot Nothing Then
                For j As Integer = 0 To gobjUserAlertController.TokenColl().Count - 1
                    If Not colMessages.Contains(CStr(gobjUserAlertController.TokenColl().Item(j)).Trim.ToUpper) Then
                        colMessages.Add(CStr(gobjUserAlertController.TokenColl().Item(j)).Trim.ToUpper)
                        colMessages.Add("~")
                    End If
                Next
            End If

            ' Joining the list gives, for the example above, "OPENMBP|user|loginKey|K1~K2~K3~",
            ' always with a trailing "~". An empty list returns "" instead.
            If colMessages.Count > 0 Then
                If pblnOpen Then
                    lstrOpenClose = "OPENMBP|"
                Else
                    lstrOpenClose = "CLOSEMBP|"
                End If
                Dim lstr As New StringBuilder
                lstr.Append(lstrOpenClose)
                lstr.Append(gobjUtilityLoginDetails.UserId)
                lstr.Append("|")
                lstr.Append(gobjUtilityConnParameters.LoginKeyValue)
                lstr.Append("|")

                For i As Integer = 0 To colMessages.Count - 1
                    lstr.Append(colMessages.Item(i))

                Next

                Return lstr.ToString
            Else
                Return ""
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in AutoRefreshAfterDisconnect " + ex.Message.ToString)
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Sends the combined subscription for every window in one call: True builds OPENMBP and False
    ''' builds CLOSEMBP. The string from GetAllMBP_MessageString, which may be "", is handed to
    ''' SendMessagesOverSocket.
    ''' </summary>
    Public Sub SendMBPMessageForALL(ByVal pblnOpen As Boolean)
        Dim lstrMessage As String = GetAllMBP_MessageString(pblnOpen)
        SendMessagesOverSocket(lstrMessage)
    End Sub
    ''' <summary>
    ''' This Function will get All the open Windows of MBP as array of String
    ''' </summary>
    Public Function GetOpenMBPMessage() As String()
        ' This scans the popup window collection, not the MDI children. Each visible
        ' market-by-price form builds its own open message with an empty token string, so the
        ' form's own tokens decide the content.
        Dim objMsgArray As New ArrayList
        If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
            For Each obj As cmpForm In gfrmPopupWinColl.Values
                If obj.GetType() Is GetType(frmMarketByPrice) AndAlso obj.Visible Then
                    Dim objMBP As frmMarketByPrice = DirectCast(obj, frmMarketByPrice)
                    objMsgArray.Add(objMBP.GetMessageString(True, ""))
                End If
            Next
        End If
        Return objMsgArray.ToArray(GetType(String))
    End Function

    ''' <summary>
    ''' Returns An Array of GetMessage String for All the Opn Window of MBP called from NetPosition only.
    ''' </summary>
    Public Function GetOpenMBPMsgFromNetposition() As String()
        ' This collects the message of each visible net position popup, using the form's own
        ' GetMessageString with no parameters. Missing or empty popup collections give an empty
        ' array.
        Dim objMsgArray As New ArrayList
        If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
            For Each obj As cmpForm In gfrmPopupWinColl.Values
                If obj.GetType() Is GetType(frmListNetPosition) AndAlso obj.Visible Then
                    Dim objMBP As frmListNetPosition = DirectCast(obj, frmListNetPosition)
                    objMsgArray.Add(objMBP.GetMessageString())
                End If
            Next
        End If
        Return objMsgArray.ToArray(GetType(String))
    End Function

#End Region

#Region "OPEN Message Functions"
    Public Function GetOpenMTMMsg() As String
        ' Returns "" when the online MTM form is missing or hidden, so callers can treat "" as
        ' nothing to send.
        If gfrmOnlineMTMPL IsNot Nothing AndAlso gfrmOnlineMTMPL.Visible Then
            Return gfrmOnlineMTMPL.GetOpenMessage()
        End If
        Return ""
    End Function
    ''' <summary>
    ''' This Function will get indices Form Open Message.
    ''' </summary>
    Public Function GetOpenIndicesMessage() As String()
        ' Each visible index MDI child gives its open message, through GetMessageString(True), in
        ' MDI child order.
        Dim lstrMsgArray As New ArrayList
        For Each objform As cmpForm In gfrmMDIMain.MdiChildren
            If objform.GetType() Is GetType(frmIndices) AndAlso objform.Visible Then
                Dim f As frmIndices = DirectCast(objform, frmIndices)
                lstrMsgArray.Add(f.GetMessageString(True))
            End If
        Next
        Return lstrMsgArray.ToArray(GetType(String))
    End Function
    ''' <summary>
    ''' The scan and the result are the same as GetOpenIndicesMessage: one open message per visible
    ''' index MDI child.
    ''' </summary>
    Public Function GetOpenIndexFormMessage() As String()
        Dim lstrMsgArray As New ArrayList
        For Each objform As cmpForm In gfrmMDIMain.MdiChildren
            If objform.GetType() Is GetType(frmIndices) AndAlso objform.Visible Then
                Dim f As frmIndices = DirectCast(objform, frmIndices)
                lstrMsgArray.Add(f.GetMessageString(True))
            End If
        Next
        Return lstrMsgArray.ToArray(GetType(String))
    End Function

    ''' <summary>
    ''' The result has one entry per visible NSE auction market watch child, each built with
    ''' GetMessageString(True).
    ''' </summary>
    Public Function GetOpenAuctionMessage() As String()
        Dim lstrMsgArray As New ArrayList
        For Each f As cmpForm In gfrmMDIMain.MdiChildren
            If f.GetType() Is GetType(frmNSEAuctionMarketWatch) AndAlso f.Visible Then
                Dim frmAuctionMW As frmNSEAuctionMarketWatch = DirectCast(f, frmNSEAuctionMarketWatch)
                lstrMsgArray.Add(frmNSEAuctionMarketWatch.GetMessageString(True))
            End If
        Next
        Return lstrMsgArray.ToArray(GetType(String))
    End Function
#End Region

#Region "TradeTron Functions"
    Public Function GetNewDataForStocksObject() As GetDataForStocks
        Try
            ' Whatever object GetInstance returns is initialised again on every call with the
            ' current connection parameters. The secure servlets are passed only when the script
            ' object and its SecureServlets both exist, and Nothing is passed otherwise.
            Dim pobjDFS As GetDataForStocks = GetDataForStocks.GetInstance
            If gobjUtilityScript Is Nothing OrElse gobjUtilityScript.SecureServlets Is Nothing Then
                pobjDFS.InitializeGetDataForStock(gobjUtilityConnParameters, Nothing)
            Else
                pobjDFS.InitializeGetDataForStock(gobjUtilityConnParameters, gobjUtilityScript.SecureServlets)
            End If
            Return pobjDFS
        Catch ex As Exception
            Logger.WriteLog("Error while initialising GetDataForStocks " + ex.Message.ToString)
        End Try
        ' Any initialisation error is logged and not rethrown, so callers must check for Nothing.
        Return Nothing
    End Function
    Private Function IsServletInSecureList(ByVal pstrServlet As String) As Boolean
        Try
            Return False
        Catch ex As Exception
        End Try
        Return False
    End Function
#End Region

End Module
