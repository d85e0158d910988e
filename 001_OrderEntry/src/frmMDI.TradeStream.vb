Imports Constants
Imports Infrastructure
Imports SocketConnection

''' <summary>
''' The broker's broadcast connection: after the login the terminal connects gobjReceiveSocket to
''' the broadcast server (BROADCASTSERVERIP of the ports file, "IP:Port"), names its session with the
''' heartbeat's message, and shows each trade stream message that arrives on the trade ticker and
''' hands it to the auto quote strategies (a
''' ZALRORO user's orders and trades are first stored in the local store); the
''' prices it sends for the scrips asked for on it (SendMessagesOverSocket) go to the screens as
''' the direct broadcast's do.
''' </summary>
Partial Class frmMDI

    Private mobjTradeTickerController As TradeTickerController

    Private Sub StartTradeStream()
        If mobjTradeTickerController Is Nothing Then mobjTradeTickerController = New TradeTickerController(sbarTradeTicker)
        If gobjReceiveSocket IsNot Nothing Then gobjReceiveSocket.Disconnect()
        gobjReceiveSocket = Nothing
        Dim larrAddress() As String = gstrBroadcastServerIP.Split(":"c)
        If larrAddress.Length <> 2 Then Exit Sub
        Dim lobjSocket As New SocketHelper
        Dim lobjHeartBeat As New HeartBeat With {.mobjSocketHelper = lobjSocket}
        lobjHeartBeat.LVHeartBeat(CStr(gobjUtilityLoginDetails.UserId), gobjUtilityConnParameters.LoginKeyValue, 0)
        AddHandler lobjSocket.MessageReceived, AddressOf BroadcastServerMessageReceived
        Try
            lobjSocket.Connect(larrAddress(0).Trim, CInt(larrAddress(1)))
            lobjSocket.send(lobjSocket.message, True)
            gobjReceiveSocket = lobjSocket
            tmrDirectBroadcast.Start()
        Catch ex As Exception
            Logger.WriteLog("frmMDI StartTradeStream : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Raised on the socket's thread: the ticker is written on this window's thread.
    ''' </summary>
    Private Sub BroadcastServerMessageReceived(ByVal pstrMessage As String)
        If pstrMessage.Split("|"c)(0) <> MessageIdentifiers.MESSAGE_TRADE_STREAM Then mobjSync_BroadcastMsgQueue.Enqueue(pstrMessage) : Exit Sub
        If gblnZALROROSelf OrElse gblnZALROROAll Then DownloadZALROROOrders() : DownloadZALROROTrades()
        If Not IsHandleCreated Then Exit Sub
        BeginInvoke(New Action(Of String)(AddressOf mobjTradeTickerController.SetMessageOnTicker), pstrMessage)
        If gobjfrmQuoteStrategies IsNot Nothing Then BeginInvoke(New Action(Of RecordSplitter.RecordHelper)(AddressOf gobjfrmQuoteStrategies.AutoRefresh), New RecordSplitter.RecordHelper(pstrMessage))
    End Sub

End Class
