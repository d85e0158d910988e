Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Collections
Imports System.Collections.Generic
Imports System.Threading
Imports System.Net.Mail
Imports System.Configuration
Imports System.IO
Imports Infrastructure
Imports Infrastructure.Logger
Imports GUI.CustomMessageWindow
Imports GUI.frmMyMessage
Imports GUI.UserPreference
Imports Constants.General
Imports GUI.Constants
Imports System.Windows.Forms
Imports System.Drawing
Imports GUI.Constants.ToolBarButtonID
Imports Utilities.UtilitiesHelper
Imports Utilities
Imports ContractSelector.frmContractSelector
Imports Search.SearchControl
Imports ZALRORO
Imports Search
Imports DataForStocks
Imports Downloads
Imports SocketConnection
Imports MagicLibrary
Partial Module modMDI

    Private Sub InitializeLogger()
        Dim objLogProcessor As LogProcessor
        objLogProcessor = LogProcessor.GetInstance()
        objLogProcessor.CurrentLogger = TraceLogger.GetInstance()
        ' The file name must be set before StartLogger so that the trace file gets this name.
        CType(objLogProcessor.CurrentLogger, TraceLogger).TRACE_FILE_NAME = "Trace"
        objLogProcessor.StartLogger(False)
    End Sub

    ''' <summary>
    ''' The frame is the upper header, then the screen ID padded to 10 characters, then the lower
    ''' header, then the request text. It returns True only when a send was attempted on a connected
    ''' interactive socket with orders-over-TCP enabled.
    ''' </summary>
    Public Function QueryServerOverTCP(ByRef pobjRequestBook As RequestBookFilterParameters) As Boolean
        Try
            Dim strDataToSend As New StringBuilder
            strDataToSend.Append(mstrHeaderUpperPart)
            strDataToSend.Append(appendBlankSpaces(pobjRequestBook.RequestScreenID.Trim(), 10))
            strDataToSend.Append(mstrHeaderLowerPart)
            strDataToSend.Append(pobjRequestBook.ToString)
            ' When the interactive socket is Nothing, the function returns False by default.
            If gobjInteractiveSocket IsNot Nothing Then
                If gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer = True Then
                    gobjInteractiveSocket.send(strDataToSend.ToString, True)
                    strDataToSend.Length = 0
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            WriteLog("Error in QueryServerOverTCP. " + ex.Message)
            Return False
        End Try
    End Function

    Public Sub setLicense()
        Try
            ' If the logo file is missing and the downloader is present, the downloader runs and
            ' this call waits for it to exit. The application then ends whether or not the file
            ' now exists. If the downloader is absent, startup continues.
            If Not System.IO.File.Exists(Application.StartupPath & "\logo_1024.gif") Then
                If System.IO.File.Exists("DownloadFasTradeConfig.exe") Then
                    Microsoft.VisualBasic.Interaction.Shell("DownloadFasTradeConfig.exe", AppWinStyle.NormalFocus, True)
                    If Not System.IO.File.Exists(Application.StartupPath & "\logo_1024.gif") Then
                        CommonDialog.MyMessage.Show("Exiting Application - Please select Application.license file from setup instllation folder.", gstrMyTitle, "Missing Application License", CommonDialog.CustomDialogIcons.Information)
                        End
                    Else
                        CommonDialog.MyMessage.Show("Application has been configured properly.Please restart the apllication for further usage.", gstrMyTitle, "Restart Application", CommonDialog.CustomDialogIcons.Information)
                        End
                    End If
                End If
            End If
            ' The handler is added on every call. Calling this more than once raises ForceDoEvent
            ' several times.
            AddHandler GetDataForStocks.ForceDoEvent, New GetDataForStocks.ForceDoEventEventHandler(AddressOf ForceDoEvent)
            System.Diagnostics.Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.High
        Catch ex As Exception
            WriteLog("ModMdi SetLicense " + ex.Message)
        End Try
    End Sub


#Region " EXCEL AND MQ WORKSHEET variables "

    'to send orders over TCP

#Region "Fields"

#End Region

    Public Sub SendMessagesOverSocket(ByRef pstrMessage As String)
        Try
            If Not String.IsNullOrWhiteSpace(pstrMessage) Then
                Dim blnValue As Boolean
                Dim strDirectBroadcastMsg As String = ""
                Dim blnIstobeHandledByBoltPlusWay As Boolean
                Dim blnIsOpenMessage As Boolean

                If pstrMessage.StartsWith("OPEN|") Then
                    blnValue = True
                End If

                If gblnDirectBroadcastConfigured Then
                    ' On the direct-feed path, only the exact command OPEN sets the open flag.
                    ' OPENMBP and the index opens do not.
                    AppendActualTokenToMessage(pstrMessage, strDirectBroadcastMsg, blnIstobeHandledByBoltPlusWay, blnIsOpenMessage)
                Else
                    Dim strMsgs() As String = pstrMessage.Split("|")
                    Dim obFasTradeMessage As New System.Text.StringBuilder
                    Dim strKeys() As String
                    ' For concise index requests, keep the three header fields and only the token
                    ' part of each key, each followed by "~". For example,
                    ' "OPENCONCISEINDEX|a|b|123^1^2~456^1^2" becomes
                    ' "OPENCONCISEINDEX|a|b|123~456~".
                    If strMsgs(0).Trim().ToUpper() = "OPENCONCISEINDEX" OrElse strMsgs(0).Trim().ToUpper() = "CLOSECONCISEINDEX" Then
                        obFasTradeMessage.Append(strMsgs(0))
                        obFasTradeMessage.Append("|")
                        obFasTradeMessage.Append(strMsgs(1))
                        obFasTradeMessage.Append("|")
                        obFasTradeMessage.Append(strMsgs(2))
                        obFasTradeMessage.Append("|")
                        If blnIsOpenMessage Then
                            strKeys = strMsgs(4).Split("~")

                        Else
                            strKeys = strMsgs(3).Split("~")
                        End If
                        Dim iAppend As Integer = 0
                        For iLoop As Integer = iAppend To strKeys.Length - 1
                            If Not String.IsNullOrWhiteSpace(strKeys(iLoop)) Then
                                Dim strTempAppend As String() = strKeys(iLoop).Split("^")
                                obFasTradeMessage.Append(strTempAppend(0))
                                obFasTradeMessage.Append("~")
                            End If
                        Next
                        pstrMessage = obFasTradeMessage.ToString
                    Else
                        If strMsgs(0).Trim().ToUpper() = "OPENINDEX" OrElse strMsgs(0).Trim().ToUpper() = "CLOSEINDEX" Then
                            ' This keeps only the text before the first "~", that is, the header
                            ' and the first key. A message with no "~" makes Substring throw; the
                            ' Catch below logs it and nothing is sent.
                            pstrMessage = pstrMessage.Substring(0, pstrMessage.IndexOf("~"))
                        End If
                    End If
                    blnIsOpenMessage = blnValue
                End If
                ' The standard send is skipped only when the message was split and no part of it
                ' belongs to the standard feed.
                If Not (blnIstobeHandledByBoltPlusWay AndAlso String.IsNullOrWhiteSpace(pstrMessage)) Then
                    If gblnConnectOnHTTP = False Then
                        ' In UDP and multicast modes, requests go only through the heartbeat
                        ' socket. Otherwise the receive socket is used when there is no heartbeat
                        ' socket.
                        If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then

                            If gobjHBSocket IsNot Nothing Then
                                gobjHBSocket.send(pstrMessage, False)
                                If blnIsOpenMessage Then
                                    gobjHBSocket.MarketWatchSent = True
                                End If
                            End If
                        Else
                            If gobjHBSocket IsNot Nothing Then
                                gobjHBSocket.send(pstrMessage, False)
                                If blnIsOpenMessage Then
                                    gobjHBSocket.MarketWatchSent = True
                                End If
                            ElseIf gobjReceiveSocket IsNot Nothing Then
                                gobjReceiveSocket.send(pstrMessage, False)
                                If blnIsOpenMessage Then
                                    gobjReceiveSocket.MarketWatchSent = True
                                End If
                            End If
                        End If
                    Else
                        SendMSGOverHTTP(pstrMessage)
                    End If

                End If
                ' The direct feed is used only while connected. Its MarketWatchSent flag is set
                ' for opens even when no direct keys were produced.
                If gobjReceiveDirectBroadcastSocket IsNot Nothing AndAlso gobjReceiveDirectBroadcastSocket.ConnectedToServer Then
                    If Not String.IsNullOrWhiteSpace(strDirectBroadcastMsg) Then
                        gobjReceiveDirectBroadcastSocket.send(strDirectBroadcastMsg, False)
                    End If
                    If blnIsOpenMessage Then
                        gobjReceiveDirectBroadcastSocket.MarketWatchSent = True
                    End If
                End If

            End If
        Catch ex As Exception
            WriteLog("Error in SendMessagesOverSocket" & ex.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Splits one market-watch request between the standard feed (returned in the first argument)
    ''' and the direct broadcast feed (returned in the second). Both outputs are empty when the
    ''' message is blank, has an unrecognised command, has fewer than four fields, or is a CLOSE.
    ''' The third flag is set whenever there are more than three fields, even for CLOSE, so the
    ''' caller sends nothing on the standard feed if that output is empty.
    ''' </summary>
    Public Sub AppendActualTokenToMessage(ByRef pstrFasTradeMessage As String, ByRef pstrDirectBroadcastMessage As String, ByRef pblnIstobeHandledByBoltPlusWay As Boolean, ByRef pblnIsOpenMessage As Boolean)
        Dim blnIsRemoveMessage As Boolean
        Dim objStringBuilder As New StringBuilder
        Dim objFasTradeMessage As New System.Text.StringBuilder
        If Not String.IsNullOrWhiteSpace(pstrFasTradeMessage) Then
            Dim strMsgs() As String = pstrFasTradeMessage.Split("|")
            If strMsgs(0).Trim().ToUpper() = "OPEN" OrElse strMsgs(0).Trim().ToUpper() = "CLOSE" OrElse strMsgs(0).Trim().ToUpper() = "OPENMBP" OrElse _
               strMsgs(0).Trim().ToUpper() = "CLOSEMBP" OrElse strMsgs(0).Trim().ToUpper() = "REMOVE" OrElse strMsgs(0).Trim().ToUpper() = "OPENCONCISEINDEX" OrElse strMsgs(0).Trim().ToUpper() = "CLOSECONCISEINDEX" OrElse strMsgs(0).Trim().ToUpper() = "OPENINDEX" OrElse strMsgs(0).Trim().ToUpper() = "CLOSEINDEX" Then
                If strMsgs(0).Trim().ToUpper() = "OPEN" Then
                    pblnIsOpenMessage = True
                ElseIf strMsgs(0).Trim().ToUpper() = "REMOVE" Then
                    blnIsRemoveMessage = True
                End If

                ' Fields 0 to 2 form the header. OPEN and REMOVE carry an extra fourth header
                ' field, so their keys are in field 4; every other command has its keys in field
                ' 3.
                If strMsgs.Length > 3 Then
                    pblnIstobeHandledByBoltPlusWay = True
                    If strMsgs(0).Trim().ToUpper() <> "CLOSE" Then
                        Dim strKeys() As String
                        If pblnIsOpenMessage = True OrElse blnIsRemoveMessage = True Then
                            strKeys = strMsgs(4).Split("~")
                        Else
                            strKeys = strMsgs(3).Split("~")
                        End If
                        objFasTradeMessage.Append(strMsgs(0))
                        objFasTradeMessage.Append("|")
                        objFasTradeMessage.Append(strMsgs(1))
                        objFasTradeMessage.Append("|")
                        objFasTradeMessage.Append(strMsgs(2))
                        objFasTradeMessage.Append("|")
                        If pblnIsOpenMessage = True OrElse blnIsRemoveMessage = True Then
                            objFasTradeMessage.Append(strMsgs(3))
                            objFasTradeMessage.Append("|")
                        End If
                        ' The direct message gets the same header as the standard message. It is
                        ' copied before any key is added, so it holds the header only.
                        objStringBuilder.Insert(0, objFasTradeMessage.ToString)
                        ' This records the header length, so the code can later tell whether any
                        ' key reached the standard feed. A header longer than 32767 characters
                        ' would overflow the Int16 conversion and throw.
                        Dim iMsgLength As Int16 = CType(objFasTradeMessage.Length, Int16)
                        Dim stContractType As String
                        For iLoop As Integer = 0 To strKeys.Length - 1
                            If Not String.IsNullOrWhiteSpace(strKeys(iLoop)) Then
                                stContractType = strMsgs(0).Trim().ToUpper()
                                CreateRequestMessageAsPerSpecificRestrictions(stContractType, strKeys(iLoop), objFasTradeMessage, objStringBuilder)
                            End If
                        Next

                        If objStringBuilder.Length > iMsgLength Then
                            objStringBuilder.Remove(objStringBuilder.Length - 1, 1)
                        Else
                            objStringBuilder.Clear()
                        End If
                        ' If no key went to the standard feed, the whole standard message is
                        ' cleared, header included. That way no request with only a header is
                        ' sent.
                        If objFasTradeMessage.Length > iMsgLength Then
                            objFasTradeMessage.Remove(objFasTradeMessage.Length - 1, 1)
                        Else
                            objFasTradeMessage.Clear()
                        End If
                    End If
                End If
            End If

        End If

        pstrFasTradeMessage = objFasTradeMessage.ToString
        pstrDirectBroadcastMessage = objStringBuilder.ToString

    End Sub
    ''' <summary>
    ''' Each key is "token^exchange^market". It is routed to the standard feed or the direct feed. A
    ''' key with fewer than three parts throws outside the inner Try, and the caller's Catch handles
    ''' it.
    ''' </summary>
    Public Sub CreateRequestMessageAsPerSpecificRestrictions(ByRef pstrMessageType As String, ByRef pstrKey As String, ByRef pobjFasTradeMessage As System.Text.StringBuilder, ByRef pobjDirectBroadcastMessage As System.Text.StringBuilder)
        '=====================================================================================================================================================================================================
        'when the Client is sending the Open on the token from All Token-NSE CASH. Then only the exchange, marketid and token is being sent to the server to save the bandwidth and in response the server is sending the detailed message to the client which includes all the fields and it is very highly used compared to any other functionality so it will save the bandwidth.
        'Then I had modified the code for the All Token-ZALVITRO CASH. Then I had to think about the All Token-ZALVITRO CURRENCY also because it is sending the 7directbroadcastkey as the tokens and then it will send 7(direct broadcast count Key)^5(exchange)^5(market-cash)^478228903 and when the BOLTPLUS ORDER will come to the server then it is not able to locate the order and Modid. So, the server will return the error message that OrderID is not valid. So, for that reasonI modified the presently code as below:
        'I have to send the Exchange and market for the Chart-Open socket request because according to the present operation to send the Open message is: OPEN|7^5^478228903 so when Chart will send the open message it will send as OPEN|3500463^5^3 and if there is no exchange and market for the TCP request message it will again treat only as the NSE segment. So, we need to send the exchange and market also which will be used by the BOLTPLUS ORDER.
        'Initially if they have created the screen on the interactive architecture then they will be also getting their messages with the interactive architecture and the BOLTPLUS ORDER will send orderid or contract no. but after some time if they will not create any screen from the interactive architecture then on that time BOLTPLUS ORDER will only be sending the contract no. and in that case we can't do any changes because we don't have any contract no./orderid which we can send to the server and server will not be able to locate the order/contract entry. So, I think that for such kind of discrepancy everybody will acknowledge that we have to create the screen on the interactive architecture which we opened in the past but then we must request on the 11020(interactive request) to get the contract details. So, I told to Developer's group that when we will send the Open and the Close of the keys then we should send the exchange and market also with the key and this theory will apply to all the places where they are sneding the Open & Close requests like Option Chain, MBP Sheet, Auction Series, Forex Sheet, Index Sheet, Broadcast Sheet and Top Gainers/Losers Sheet.
        Dim lngToken As Long
        Dim objScript As Utilities.IScript
        If Not pstrMessageType = "OPENCONCISEINDEX" AndAlso Not pstrMessageType = "CLOSECONCISEINDEX" AndAlso Not pstrMessageType = "OPENINDEX" AndAlso Not pstrMessageType = "CLOSEINDEX" Then
            Dim strKeyPart As String()
            strKeyPart = pstrKey.Split("^")
            ' Only ZALVITRO keys in equity, derivative, currency or commodities go to the direct feed.
            ' Every other key goes to the standard feed unchanged.
            If strKeyPart(1) = EX_ZALVITRO_VALUE AndAlso (strKeyPart(2) = MKT_EQUITY_VALUE OrElse strKeyPart(2) = MKT_DERIVATIVE_VALUE OrElse strKeyPart(2) = MKT_CURRENCY_VALUE OrElse strKeyPart(2) = MKT_COMMODITIES_VALUE) Then
                objScript = gobjUtilityScript.GetScript(CType(strKeyPart(1), Integer), CType(strKeyPart(0), Long), CType(strKeyPart(2), Integer))
                If Not objScript Is Nothing Then
                    ' A direct entry is the original key plus the script's feed token. For
                    ' example, key "500^<zalvitro>^<equity>" whose script token is 900 becomes
                    ' "500^<zalvitro>^<equity>^900~".
                    If objScript.MarketId = MKT_EQUITY_VALUE Then
                        pobjDirectBroadcastMessage.Append(pstrKey)
                        pobjDirectBroadcastMessage.Append("^")
                        pobjDirectBroadcastMessage.Append(objScript.Token)
                    Else
                        Try
                            If CType(objScript, Utilities.ContractBase).IsSpreadContract Then
                                ' Spread contracts use a second token taken from the spread map,
                                ' which is keyed by "exchange^market". If the map has the entry
                                ' but not this token, lngToken stays 0 and "^0" is sent.
                                If gobjUtilityScript.gobjSpreadScripIDTokenMap IsNot Nothing AndAlso gobjUtilityScript.gobjSpreadScripIDTokenMap(objScript.ExchangeId & "^" & objScript.MarketId) IsNot Nothing Then
                                    If gobjUtilityScript.gobjSpreadScripIDTokenMap(objScript.ExchangeId & "^" & objScript.MarketId).ContainsKey(objScript.Token) Then
                                        lngToken = gobjUtilityScript.gobjSpreadScripIDTokenMap(objScript.ExchangeId & "^" & objScript.MarketId)(objScript.Token)
                                    End If
                                    pobjDirectBroadcastMessage.Append(pstrKey)
                                    pobjDirectBroadcastMessage.Append("^")
                                    pobjDirectBroadcastMessage.Append(lngToken)
                                    If objScript.ExchangeId = EX_ZALVITRO_VALUE AndAlso objScript.MarketId = MKT_COMMODITIES_VALUE Then
                                        pobjDirectBroadcastMessage.Append("^")
                                        ' ZALVITRO commodities entries also carry the script's decimal
                                        ' locator as a fifth part.
                                        pobjDirectBroadcastMessage.Append(objScript.DecimalLocator)
                                    End If
                                Else
                                    ''These are the special directbroadcast keys maintained by server for some special scripts
                                    ''these should not part of FasTradeMessage because response waiting will not be able to match orderid and modify will not work
                                    pobjFasTradeMessage.Append(pstrKey)
                                    pobjFasTradeMessage.Append("~")
                                    ' Exit Sub skips the shared "~" below. Without it, an empty
                                    ' entry would be added to the direct message.
                                    Exit Sub
                                End If
                            Else
                                pobjDirectBroadcastMessage.Append(pstrKey)
                                pobjDirectBroadcastMessage.Append("^")
                                pobjDirectBroadcastMessage.Append(objScript.Token)
                                If objScript.ExchangeId = EX_ZALVITRO_VALUE AndAlso objScript.MarketId = MKT_COMMODITIES_VALUE Then
                                    pobjDirectBroadcastMessage.Append("^")
                                    pobjDirectBroadcastMessage.Append(objScript.DecimalLocator)
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Else
                    ' An unknown script still takes a slot in the direct message, as a bare "0"
                    ' without the original key.
                    pobjDirectBroadcastMessage.Append(0)
                End If
                pobjDirectBroadcastMessage.Append("~")
            Else
                pobjFasTradeMessage.Append(pstrKey)
                pobjFasTradeMessage.Append("~")
            End If
        ElseIf pstrMessageType = "OPENINDEX" OrElse pstrMessageType = "CLOSEINDEX" Then
            pobjDirectBroadcastMessage.Append(pstrKey)
            pobjDirectBroadcastMessage.Append("~")
        Else
            Dim strKeyParts() As String
            strKeyParts = pstrKey.Split("^")
            ' AndAlso binds tighter than OrElse. So this reads as (ZALVITRO and currency) or any NSE
            ' key. Those send only the token part to the standard feed; all other concise-index
            ' keys go whole to the direct feed.
            If strKeyParts(1) = EX_ZALVITRO_VALUE AndAlso strKeyParts(2) = MKT_CURRENCY_VALUE OrElse strKeyParts(1) = EX_NSE_VALUE Then
                pobjFasTradeMessage.Append(strKeyParts(0))
                pobjFasTradeMessage.Append("~")
            Else
                pobjDirectBroadcastMessage.Append(pstrKey)
                pobjDirectBroadcastMessage.Append("~")
            End If
        End If
        '=====================================================================================================================================================================================================
    End Sub
#Region "Key Format Conversion Methods"
    ''' <summary>
    ''' Converts "token^exchange^market" to "market||token||exchange string||". For example,
    ''' "500^1^2" becomes "2||500||&lt;exchange string for 1&gt;||".
    ''' </summary>
    Public Function GetMBPFormatKeyFrom_TEM_Key(ByVal pstrKey As String) As String
        Dim objStrBldr As New System.Text.StringBuilder
        Dim strKeyParts() As String = pstrKey.Split("^")
        objStrBldr.Append(strKeyParts(2))
        objStrBldr.Append("||")
        objStrBldr.Append(strKeyParts(0))
        objStrBldr.Append("||")
        objStrBldr.Append(gobjUtilityEMS.GetExchangeString(strKeyParts(1)))
        objStrBldr.Append("||")
        Return objStrBldr.ToString
    End Function

    Public Function GetMBPFormatKey(ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrToken As String)
        Dim objStrBldr As New System.Text.StringBuilder
        objStrBldr.Append(pstrMarketId)
        objStrBldr.Append("||")
        objStrBldr.Append(pstrToken)
        objStrBldr.Append("||")
        objStrBldr.Append(gobjUtilityEMS.GetExchangeString(pstrExchangeId))
        objStrBldr.Append("||")
        Return objStrBldr.ToString
    End Function

    ''' <summary>
    ''' Splitting on a single "|" turns each "||" into an empty part. For "2||500||X||" the parts
    ''' are "2", "", "500", "", "X", ..., so index 0 is the market, 2 the token and 4 the exchange
    ''' string. The result is "500^&lt;id of X&gt;^2".
    ''' </summary>
    Public Function GetTEMKeyFormatKeyFrom_MBP_Key(ByVal pstrMBPKey As String) As String
        Dim objStrBldr As New System.Text.StringBuilder
        Dim strKeyParts() As String = pstrMBPKey.Split("|")
        objStrBldr.Append(strKeyParts(2))
        objStrBldr.Append("^")
        objStrBldr.Append(gobjUtilityEMS.GetExchangeId(strKeyParts(4)))
        objStrBldr.Append("^")
        objStrBldr.Append(strKeyParts(0))
        Return objStrBldr.ToString
    End Function

#End Region

#Region "Server Client Interface"

    Private Sub HandleChartsOPENMessage(ByVal pstrKey As String)
        Dim strMessage As String = ""
        'check mbp is closed for expired scripts due to merge of charts and mbp open messages
        If pstrKey.Substring(pstrKey.Length - 2, 2) = "^0" Then
        Else
            pstrKey = GetMBPFormatKeyFrom_TEM_Key(pstrKey)
            strMessage = GetMBPMessageString(MBPMessageCalledFrom.Chart, True, pstrKey)
        End If
        SendMessagesOverSocket(strMessage)
    End Sub

    Private Sub HandleChartsCloseMessage(ByVal pstrKey As String)
        Dim strMessage As String = "" 'check mbp is closed for expired scripts due to merge of charts and mbp open messages
        ' Same "^0" rule as for chart opens.
        If pstrKey.Substring(pstrKey.Length - 2, 2) = "^0" Then
        Else
            pstrKey = GetMBPFormatKeyFrom_TEM_Key(pstrKey)
            strMessage = GetMBPMessageString(MBPMessageCalledFrom.Chart, False, pstrKey)
        End If
        SendMessagesOverSocket(strMessage)
    End Sub

    Public Sub PumpDataToChart(ByVal pstrData As String)
        If Not String.IsNullOrEmpty(pstrData) AndAlso Not gobjServerSocket Is Nothing Then
            Dim objClients As SocketConnection.clsgList
            Dim objClientState As clsgState
            Dim iCounter As Integer

            objClients = gobjServerSocket.gobjList
            For iCounter = 0 To objClients.Count - 1
                objClientState = objClients.Item(iCounter)
                ' The tag is matched without regard to case or surrounding spaces here.
                ' Is_ChartsOpen instead needs exactly "CHART" and a connected socket.
                If Not String.IsNullOrEmpty(objClientState.sTag) AndAlso objClientState.sTag.Trim().ToUpper() = "CHART" Then
                    gobjServerSocket.Send(pstrData, objClientState.intIndex)
                End If
            Next
        End If
    End Sub


#End Region

#Region "Server Socket Functions"

    Public Sub InitializeServerSocket()
        ' If reading the configuration fails, the IP and port keep their previous or default
        ' values, and listening is still attempted with them.
        ReadExcelListeningConfigration()
        Try
            If gobjServerSocket Is Nothing Then
                gobjServerSocket = New ServerSocket(gstrServerSocketIP, gintServerSocketPort)
                AddHandler gobjServerSocket.SocketListen, AddressOf ClientRequestReceive
                AddHandler gobjServerSocket.SocketMessageDataReceive, AddressOf ServerSocketMessageReceived
                AddHandler gobjServerSocket.SocketDisconnect, AddressOf ServerSocketDisconnect
                AddHandler gobjServerSocket.SocketError, AddressOf ServerSocketError
                ' The pump thread must be assigned before this call. If it is Nothing, this line
                ' throws after listening has already started, and the queue is never created.
                gobjServerSocket.Listen(gstrServerSocketIP, gintServerSocketPort)
                If (gobjExcelAndChartMsgMessagePumpThread.ThreadState And System.Threading.ThreadState.Unstarted) = System.Threading.ThreadState.Unstarted Then
                    mobjSocketExcelAndChartMsgQueue = New Queue
                    ' Producers and the pump thread share the queue only through this synchronized
                    ' wrapper.
                    gobjSync_ExcelAndChartMsgQueue = Queue.Synchronized(mobjSocketExcelAndChartMsgQueue)
                    ' Start is reached only for a thread that has not been started yet, so a
                    ' running pump keeps its queues.
                    gobjExcelAndChartMsgMessagePumpThread.Start()
                End If

            End If
        Catch ex As Exception
            WriteLog("Error while creating the Socket for the Excel Market Watch" + ex.Message)
        End Try
    End Sub

    Private Sub ReadExcelListeningConfigration()
        Try
            Dim objReader As AppSettingsReader = New AppSettingsReader
            ' AppSettingsReader throws when a key is missing or cannot be converted. Any value
            ' read before the failure is kept.
            gstrServerSocketIP = CType(objReader.GetValue("ExcelListenIP", GetType(String)), String)
            gintServerSocketPort = CInt(objReader.GetValue("ExcelListenPort", GetType(Integer)))
        Catch ex As Exception
            WriteLog("Error while ReadingExcelListeningConfigration" + ex.Message)
        End Try
    End Sub

    Private Sub ServerSocketError(ByVal error1 As String)
    End Sub

    Private Sub ServerSocketDisconnect(ByVal state As SocketConnection.clsgState)
        gobjServerSocket.DisconnectSocket(state.intIndex)
        ' When the last client has gone, the listener is closed and cleared. The next
        ' InitializeServerSocket call then creates a new one.
        If gobjServerSocket.ConnectedIndex < 0 Then
            gobjServerSocket.DisconnectSocket()
            gobjServerSocket = Nothing
        End If
    End Sub


    Private Sub ClientRequestReceive(ByVal state As SocketConnection.clsgState)
        gintCurrentConnectionIndex = state.intIndex
        WriteLog("Connection Req receive from : " + CStr(state.intIndex))
    End Sub

#End Region

#Region "Server Socket Functions"


    Public Function Is_ChartsOpen() As Boolean
        Dim i As Integer
        If Not gobjServerSocket Is Nothing Then
            For i = 0 To gobjServerSocket.gobjList.Count() - 1
                If Not gobjServerSocket.gobjList.Item(i) Is Nothing Then

                    If Not gobjServerSocket.gobjList.Item(i).sTag Is Nothing AndAlso _
                        gobjServerSocket.gobjList.Item(i).objSocket.Connected Then

                        If gobjServerSocket.gobjList.Item(i).sTag = "CHART" Then
                            Return True
                        End If

                    End If

                End If
            Next

        End If
        Return False
    End Function

    Public Function Is_ExcelOpen_New() As Boolean

        Try
            If Not oXL Is Nothing Then
                ' This polls every 10 ms, for at most 5 seconds, until Excel reports it is ready.
                Dim ldteGiveUp As Date = Now.AddSeconds(5)
                While oXL.Ready = False AndAlso Now < ldteGiveUp
                    System.Threading.Thread.Sleep(10)
                End While
                Dim xlWorkBook As Object
                xlWorkBook = oXL.ActiveWorkbook
                ' With no active workbook, the function falls through and returns False.
                If (Not xlWorkBook Is Nothing) Then
                    Return True
                End If

            Else
                Return False
            End If
        Catch ex As Exception
            ' Any failure in this late-bound Excel access is treated as Excel being open.
            Return True
        End Try
    End Function

    Public Function Is_ExcelOpen() As Boolean
        Dim i As Integer
        If Not gobjServerSocket Is Nothing Then
            For i = 0 To gobjServerSocket.gobjList.Count() - 1
                If Not gobjServerSocket.gobjList.Item(i) Is Nothing Then

                    If Not gobjServerSocket.gobjList.Item(i).sTag Is Nothing AndAlso _
                        gobjServerSocket.gobjList.Item(i).objSocket.Connected Then

                        ' Spreadsheet clients are recognised by the exact tag "ExcelId" on a
                        ' connected socket.
                        If gobjServerSocket.gobjList.Item(i).sTag = "ExcelId" Then
                            Return True
                        End If

                    End If

                End If
            Next

        End If
        Return False
    End Function

    Private Sub ForceFullExcelOrderSentHandler(ByVal pstrMessage As String)
        RaiseEvent ForceFullExcelOrderSent(pstrMessage)
    End Sub

#End Region


#Region "HTTP EXCEL HANDLING"

    Public Sub SendDataToChart(ByVal pstrData As String)
        ' "/z" is appended to every outgoing chart message.
        SendAsynchDataToChart(pstrData & "/z")
    End Sub
#End Region

End Module
