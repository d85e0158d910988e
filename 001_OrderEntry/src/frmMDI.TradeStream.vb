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
    ''' A trader's net positions are held in memory (gNetPosMap), which My Home's net position lists
    ''' and the live lines keep current: after the login the net position book, loaded hidden as this
    ''' window's child (which F6 shows), downloads them all (its FullDownload); a ZALRORO user's book
    ''' lists them from the local store.
    ''' </summary>
    Private Sub DownloadNetPositions()
        If gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse (gblnIsAdminMenu AndAlso Not gbAllInMemory) Then Exit Sub
        Dim lobjNetPosition As frmListNetPosition = CType(GetFormFromString("frmListNetPosition"), frmListNetPosition)
        If lobjNetPosition.MdiParent Is Nothing Then lobjNetPosition.MdiParent = Me : lobjNetPosition.Show() : lobjNetPosition.Hide()
        lobjNetPosition.FullDownload = True
        lobjNetPosition.ListNetPositions(False, False, False, "", "", "", Nothing, "")
    End Sub

    ''' <summary>
    ''' Raised on the socket's thread: the ticker and the screens are written on this window's
    ''' thread; a ZALRORO user's books list again from the store once the trade is downloaded.
    ''' </summary>
    Private Sub BroadcastServerMessageReceived(ByVal pstrMessage As String)
        ' A net position goes to the books in its turn with the trades, which follow it.
        If pstrMessage.Split("|"c)(0) = MessageIdentifiers.MESSAGE_NET_POSITION AndAlso IsHandleCreated Then mstrNetPositionRefreshData.Enqueue(pstrMessage) : BeginInvoke(New MethodInvoker(AddressOf NetPositionsArrived)) : Exit Sub
        If pstrMessage.Split("|"c)(0) <> MessageIdentifiers.MESSAGE_TRADE_STREAM Then mobjSync_BroadcastMsgQueue.Enqueue(pstrMessage) : Exit Sub
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            DownloadZALROROOrders() : DownloadZALROROTrades() : DownloadZALROROMarginPositions()
            RaiseEvent RefreshTradeBookAfterPartialDownload()
            RaiseEvent RefreshNetPositionBookAfterPartialDownload()
        End If
        If Not IsHandleCreated Then Exit Sub
        BeginInvoke(New Action(Of String)(AddressOf mobjTradeTickerController.SetMessageOnTicker), pstrMessage)
        If gobjfrmQuoteStrategies IsNot Nothing Then BeginInvoke(New Action(Of RecordSplitter.RecordHelper)(AddressOf gobjfrmQuoteStrategies.AutoRefresh), New RecordSplitter.RecordHelper(pstrMessage))
        BeginInvoke(New Action(Of String)(AddressOf TradeArrived), pstrMessage)
    End Sub

    ''' <summary>
    ''' Hands a trade (fields as TradeInfoRetriever and the trade book's map read them) to the open
    ''' trade books, trade-wise net positions, margin summaries, Activity Logs and My Home pages. A
    ''' ZALRORO user's trade books, My Home's too, list the downloaded trade from the store instead.
    ''' </summary>
    Private Sub TradeArrived(ByVal pstrMessage As String)
        Dim larrFields() As String = pstrMessage.Split("|"c)
        Dim lobjTrade As New RecordSplitter.RecordHelper(pstrMessage)
        Dim lstrUsId As String = larrFields(31), lstrExch As String = larrFields(3), lstrToken As String = larrFields(5)
        For Each lobjForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            Try
                If TypeOf lobjForm Is frmMasters AndAlso Not (gblnZALROROSelf OrElse gblnZALROROAll) Then
                    CType(lobjForm, frmMasters).GetRefreshData("T", lstrUsId, lstrToken, lstrExch, larrFields(4), larrFields(11), larrFields(8), larrFields(1), lobjTrade, pstrMessage)
                ElseIf lobjForm.Parent IsNot Nothing AndAlso TypeOf lobjForm.Parent.FindForm() Is frmMasters Then
                    ' A book of My Home gets the trade through the page.
                ElseIf TypeOf lobjForm Is frmListTrades AndAlso Not (gblnZALROROSelf OrElse gblnZALROROAll) Then
                    CType(lobjForm, frmListTrades).FindTrades(False, True, larrFields(8), lstrUsId, lstrExch, lstrToken, larrFields(11), lobjTrade)
                ElseIf TypeOf lobjForm Is frmListNetPosition_TradeWise Then
                    CType(lobjForm, frmListNetPosition_TradeWise).AutoRefreshNetBook(lstrUsId, lstrExch, lstrToken, lobjTrade, pstrMessage)
                ElseIf TypeOf lobjForm Is frmAdminMarginSummary Then
                    CType(lobjForm, frmAdminMarginSummary).AutoRefresh(lobjTrade)
                ElseIf TypeOf lobjForm Is frmListActivityLog Then
                    ' Off this window's thread, as an order's line (OrderStreamArrived).
                    Threading.ThreadPool.QueueUserWorkItem(Sub(pobjLog) CType(pobjLog, frmListActivityLog).RunTimeUpdate(lobjTrade), lobjForm)
                End If
            Catch ex As Exception
                Logger.WriteLog("frmMDI TradeArrived : " & ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Hands each queued net position (3 the exchange, 4 the user, 6 the market, 7 the token) to
    ''' the open net positions and My Home pages, which keep the in-memory positions (gNetPosMap)
    ''' current. A ZALRORO user's books list again from the local store after the trade's download.
    ''' </summary>
    Private Sub NetPositionsArrived()
        While mstrNetPositionRefreshData.Count > 0
            Dim lstrMessage As String = CStr(mstrNetPositionRefreshData.Dequeue())
            If gblnZALROROSelf OrElse gblnZALROROAll Then Continue While
            Dim larrFields() As String = lstrMessage.Split("|"c)
            For Each lobjForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                Try
                    If TypeOf lobjForm Is frmMasters Then
                        CType(lobjForm, frmMasters).GetRefreshData("N", larrFields(4), larrFields(7), larrFields(3), larrFields(6), "", "", "", New RecordSplitter.RecordHelper(lstrMessage), lstrMessage)
                    ElseIf TypeOf lobjForm Is frmListNetPosition AndAlso Not lobjForm.IsDisposed AndAlso Not (lobjForm.Parent IsNot Nothing AndAlso TypeOf lobjForm.Parent.FindForm() Is frmMasters) Then
                        CType(lobjForm, frmListNetPosition).AutoRefreshNetBook(larrFields(4), larrFields(3), larrFields(7), New RecordSplitter.RecordHelper(lstrMessage), lstrMessage)
                    End If
                Catch ex As Exception
                    Logger.WriteLog("frmMDI NetPositionsArrived : " & ex.Message)
                End Try
            Next
        End While
    End Sub

End Class
