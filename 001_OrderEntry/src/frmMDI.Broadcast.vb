Imports System.Threading
Imports Constants
Imports Infrastructure
Imports SocketConnection
Imports MWField = MultiLegMW.MultiLegMW.BROADCAST_MSG_NEW

''' <summary>
''' The direct broadcast: after the login the terminal starts its receiver (DirectController),
''' connects to the receiver's client address, queues each message it sends and hands them, on
''' this window's thread, to the screens that show the message's code.
''' </summary>
Partial Class frmMDI

    Private Const DIRECT_BROADCAST_CONFIG As String = "DirectController.exe.config"
    Private Const DIRECT_BROADCAST_CONNECT_TRIES As Integer = 30
    Private Const MESSAGE_TIME As String = "63"
    Private Const MESSAGE_INDEX As String = "72"

    Private WithEvents tmrDirectBroadcast As New System.Windows.Forms.Timer With {.Interval = 50}

    Private Sub StartDirectBroadcast()
        If Not gblnDirectBroadcastConfigured Then Exit Sub
        Try
            ReadDirectBroadcastAddress()
            CheckAndStartDirectBcastProcess()
            ConnectDirectBroadcast()
        Catch ex As Exception
            Logger.WriteLog("frmMDI StartDirectBroadcast : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The address the receiver serves its clients on, as frmMulticastSettings keeps it.
    ''' </summary>
    Private Sub ReadDirectBroadcastAddress()
        Dim lobjConfig As New System.Configuration.ConfigXmlDocument
        lobjConfig.Load(IO.Path.Combine(Application.StartupPath, DIRECT_BROADCAST_CONFIG))
        For Each lobjNode As Xml.XmlNode In lobjConfig.SelectSingleNode("configuration/appSettings").ChildNodes
            If lobjNode.Attributes Is Nothing OrElse lobjNode.Attributes("key") Is Nothing Then Continue For
            Select Case lobjNode.Attributes("key").Value.Trim().ToUpper()
                Case "CLIENTLISTENIP" : gstrDirectBroadcastIP = lobjNode.Attributes("value").Value
                Case "CLIENTLISTENPORT" : gstrDirectBroadcastPort = lobjNode.Attributes("value").Value
            End Select
        Next
    End Sub

    Private Sub ConnectDirectBroadcast()
        If gobjReceiveDirectBroadcastSocket IsNot Nothing Then gobjReceiveDirectBroadcastSocket.Disconnect()
        gobjReceiveDirectBroadcastSocket = New SocketHelper
        AddHandler gobjReceiveDirectBroadcastSocket.MessageReceived, AddressOf DirectBroadcastReceived
        gobjDirectBroadcastReceiveThread = New Thread(AddressOf ConnectDirectBroadcastSocket)
        gobjDirectBroadcastReceiveThread.IsBackground = True
        gobjDirectBroadcastReceiveThread.Start(gobjReceiveDirectBroadcastSocket)
        tmrDirectBroadcast.Start()
    End Sub

    ''' <summary>
    ''' The receiver has just been started: tries each second until it listens, then names the
    ''' session to it and asks for the alerts' scrips.
    ''' </summary>
    Private Sub ConnectDirectBroadcastSocket(ByVal pobjSocket As Object)
        Dim lobjSocket As SocketHelper = CType(pobjSocket, SocketHelper)
        For lintTry As Integer = 1 To DIRECT_BROADCAST_CONNECT_TRIES
            If gblnMDIClosing Then Exit Sub
            Try
                lobjSocket.Connect(gstrDirectBroadcastIP, CInt(gstrDirectBroadcastPort))
                lobjSocket.send("CONNECT|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue, False)
                ' The depth of the scrips that the user's saved alerts watch.
                If gobjUserAlertController IsNot Nothing Then gobjUserAlertController.SendOpenMBPMessage(True)
                ' The scrips of the watches already open (a reconnect) join the new connection.
                If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf SendOpenMarketWatches))
                Exit Sub
            Catch ex As Exception
                Logger.WriteLog("frmMDI ConnectDirectBroadcastSocket : " & ex.Message)
                Thread.Sleep(1000)
            End Try
        Next
    End Sub

    Private Sub SendOpenMarketWatches()
        If gfrmMarketWatch Is Nothing Then Exit Sub
        For Each lobjWatch As frmMultiLegMW In gfrmMarketWatch.ToArray()
            lobjWatch.SendOpenBroadcastMsg()
        Next
    End Sub

    ''' <summary>
    ''' Connects again to the receiver's client address (Reconnect): after the receiver has been
    ''' restarted the old socket is dead.
    ''' </summary>
    Private Sub ReconnectDirectBroadcast()
        If Not gblnDirectBroadcastConfigured Then Exit Sub
        Try
            ReadDirectBroadcastAddress()
            ConnectDirectBroadcast()
        Catch ex As Exception
            Logger.WriteLog("frmMDI ReconnectDirectBroadcast : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Scrips added to the active market watch join its broadcast: the watch names all its scrips
    ''' to the receiver again.
    ''' </summary>
    Private Sub MarketWatchScripsAdded(ByVal pstrKeys As String)
        If gfrmActiveMarketWatch IsNot Nothing AndAlso Not gfrmActiveMarketWatch.IsDisposed Then gfrmActiveMarketWatch.SendOpenBroadcastMsg()
    End Sub

    Private Sub DirectBroadcastReceived(ByVal pstrMessage As String)
        mobjSync_DirectBCastQueue.Enqueue(pstrMessage)
    End Sub

    Private Sub tmrDirectBroadcast_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrDirectBroadcast.Tick
        For lintMessage As Integer = mobjSync_DirectBCastQueue.Count To 1 Step -1
            RouteDirectBroadcastMessage(CStr(mobjSync_DirectBCastQueue.Dequeue()))
        Next
        For lintMessage As Integer = mobjSync_BroadcastMsgQueue.Count To 1 Step -1
            RouteDirectBroadcastMessage(CStr(mobjSync_BroadcastMsgQueue.Dequeue()))
        Next
    End Sub

    ''' <summary>
    ''' Hands a broadcast message to the screens of its code: 60 the depth, 61 and 62 the market
    ''' watches and the offer for sale, 61 the option aid too, 63 the exchange clock, 72 the indices,
    ''' 50 (the broker's order confirmations) the order books and the Activity Log.
    ''' </summary>
    Private Sub RouteDirectBroadcastMessage(ByVal pstrMessage As String)
        Try
            Dim lstrCode As String = pstrMessage.Split("|"c)(0)
            ' A depth or concise index message of a scrip that has an alert goes to the alerts' pump.
            If gobjUserAlertController IsNot Nothing AndAlso gobjUserAlertController.IS_AlertAddedForScrip(pstrMessage) Then gobjUserAlertController.AddBroadcast(pstrMessage)
            Select Case lstrCode
                Case MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT
                    If gfrmMarketByPrice IsNot Nothing Then gfrmMarketByPrice.MessageArrived(pstrMessage)
                    ' An open chart subscribed to the scrip's depth takes its bars from the same message.
                    If Is_ChartsOpen() Then SendDataToChart(pstrMessage)
                    ' With Refresh MTM on, the net positions' CMP and MTM follow the depth of their scrips; one
                    ' that a frmMasters holds gets the line through it, once.
                    If gblnRefreshMTM Then
                        For Each lobjForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                            If TypeOf lobjForm Is frmMasters Then
                                CType(lobjForm, frmMasters).RefreshMTMInNetPostion(pstrMessage)
                            ElseIf TypeOf lobjForm Is frmListNetPosition AndAlso lobjForm.Visible AndAlso Not (lobjForm.Parent IsNot Nothing AndAlso TypeOf lobjForm.Parent.FindForm() Is frmMasters) Then
                                CType(lobjForm, frmListNetPosition).UpdateMTM(pstrMessage)
                            End If
                        Next
                    End If
                    ' My Home's User Stocks subscribe to their holdings' depth themselves: their CMP follows it, Refresh MTM or not.
                    For Each lobjHome As frmMasters In Application.OpenForms.OfType(Of frmMasters)().ToArray()
                        lobjHome.RefreshCMPInUserStocks(pstrMessage)
                    Next
                Case MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT, MessageIdentifiers.MESSAGE_OPEN_INTEREST_TEXT
                    ' The line's fields, or the full fields of the watch's row that holds its scrip.
                    Dim larrLine() As String = pstrMessage.Split("|"c)
                    If gfrmMarketWatch IsNot Nothing Then
                        For Each lobjWatch As frmMultiLegMW In gfrmMarketWatch.ToArray()
                            Dim lobjRefs As ArrayList = lobjWatch.MessageArrived(pstrMessage)
                            If lobjRefs IsNot Nothing Then larrLine = CType(lobjRefs(0), MultiLegMW.MWRef).MWDataArray.Select(Function(c) If(c Is Nothing OrElse c.Value Is Nothing, "", c.Value)).ToArray()
                        Next
                    End If
                    ' A ZALRORO user's net position and order windows take the scrip's price from CurrentMarketByPrice.
                    If gblnZALROROSelf AndAlso lstrCode = MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT Then Call New ZALRORO.CurrentMarketByPrice().SaveLTP_FromBroadCast(gobjLTPUpdConn, gobjUtilityLoginDetails.UserId, larrLine)
                    For Each lobjForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                        If TypeOf lobjForm Is frmOFS Then
                            CType(lobjForm, frmOFS).MessageArrived(pstrMessage)
                        ElseIf TypeOf lobjForm Is frmOptionAid AndAlso lstrCode = MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT Then
                            CType(lobjForm, frmOptionAid).MessageArrived(pstrMessage)
                        End If
                    Next
                    ' The line's prices are the contract's latest, which GetLTPFromHash and its kin read.
                    If lstrCode = MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT Then UpdatePriceHash(GetPriceRecord(pstrMessage))
                Case MESSAGE_TIME
                    If gfrmExchangeTime IsNot Nothing Then gfrmExchangeTime.MessageArrived(pstrMessage)
                Case MESSAGE_INDEX
                    ' The index's value and change, which its chart samples, keep current in the table.
                    Dim larrFields() As String = pstrMessage.Split("|"c)
                    Dim lobjIndex As Utilities.UtilitiesHelper.Indices = CType(gobjUtilityScript.gobjIndicesByName(larrFields(4).Trim.ToUpper), Utilities.UtilitiesHelper.Indices)
                    If lobjIndex IsNot Nothing Then lobjIndex.Value = larrFields(5) : lobjIndex.ChangeValue = larrFields(10)
                    ' The tiles of the indices panel show only their own index.
                    For Each lobjControl As IndexInfoControl In pnlIndicesContainer.Controls.OfType(Of IndexInfoControl)()
                        lobjControl.UpdateIndexControl(lobjIndex)
                    Next
                    If gobjfrmIndices IsNot Nothing AndAlso gobjfrmIndices.Visible Then gobjfrmIndices.MessageArrived(pstrMessage)
                Case MessageIdentifiers.MESSAGE_ORDER_STREAM
                    OrderStreamArrived(pstrMessage)
            End Select
        Catch ex As Exception
            Logger.WriteLog("frmMDI RouteDirectBroadcastMessage : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' An order's entry, modification, cancellation or trade confirmation (50; 1 its code, 3 the
    ''' exchange, 4 the segment, 5 the token, 8 the order number, 29 the user): each order book of this
    ''' window changes the order's row, My Home's through its GetRefreshData, and the Activity Log adds
    ''' it (a trade it takes from the trade stream). A ZALRORO user's order books read the local
    ''' store: the order is fetched into it first (pblnStored), and they read the order's row there
    ''' by its number, exchange id and token.
    ''' </summary>
    Private Sub OrderStreamArrived(ByVal pstrMessage As String, Optional ByVal pblnStored As Boolean = False)
        If (gblnZALROROSelf OrElse gblnZALROROAll) AndAlso Not pblnStored Then
            ThreadPool.QueueUserWorkItem(Sub()
                                             DownloadZALROROOrders()
                                             BeginInvoke(New Action(Of String, Boolean)(AddressOf OrderStreamArrived), pstrMessage, True)
                                         End Sub)
            Exit Sub
        End If
        Dim larrFields() As String = pstrMessage.Split("|"c)
        Dim lstrExch As String = gobjUtilityEMS.GetExchangeId(larrFields(3))
        For Each lobjForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            Dim lobjRecord As New RecordSplitter.RecordHelper(pstrMessage)
            If TypeOf lobjForm Is frmMasters Then
                CType(lobjForm, frmMasters).GetRefreshData("O", larrFields(29), larrFields(5), lstrExch, larrFields(4), larrFields(8), "", larrFields(1), lobjRecord)
            ElseIf TypeOf lobjForm Is frmListOrders AndAlso lobjForm.MdiParent Is Me Then
                CType(lobjForm, frmListOrders).ListOrders(False, True, larrFields(8), larrFields(29), lstrExch, larrFields(5), "", larrFields(1), lobjRecord)
            ElseIf TypeOf lobjForm Is frmListActivityLog AndAlso larrFields(1) <> CStr(StockConstants.TRADE_CONFIRMATION) Then
                ' Off this window's thread: the log's reload holds the log's lock while it waits for this thread.
                ThreadPool.QueueUserWorkItem(Sub(pobjLog) CType(pobjLog, frmListActivityLog).RunTimeUpdate(lobjRecord), lobjForm)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A market watch line (fields as MultiLegMW's BROADCAST_MSG_NEW) as a price record in BCAST_MAP
    ''' order; the line carries no numerator or market lot, which stay blank.
    ''' </summary>
    Private Function GetPriceRecord(ByVal pstrMessage As String) As String
        Dim larrFields() As String = pstrMessage.Split("|"c)
        Return String.Join("|", larrFields(MWField.MessageIdentifier), larrFields(MWField.Source), larrFields(MWField.Market), larrFields(MWField.Token),
                           larrFields(MWField.NseToken), larrFields(MWField.ZalvitroToken), larrFields(MWField.LastTradePrice), larrFields(MWField.BuyPrice),
                           larrFields(MWField.BuyQuantity), larrFields(MWField.SellPrice), larrFields(MWField.SellQuantity), "", "", larrFields(MWField.ClosePrice))
    End Function

End Class
