' Keeps the logged-in user's active price alerts in memory and checks incoming market broadcasts
' against them. On construction it opens the user's SQLite alert database, loads the unexpired
' active alerts with their conditions, marks expired ones inactive, creates one UserAlertThread
' per alert, and starts a pump thread that drains a synchronized queue filled by AddBroadcast.
' GetKey turns each dequeued message into a key. That key selects every alert whose ToString
' equals it, plus any arbitrage alert registered under it in mobjArbitrageCollection, and those
' threads run CheckValues on the pump thread. Hits return through the AlertHit event to
' HandleAlertHit, which appends a notification to gobjUserAlertsHit. AlertAdded, AlertEdited and
' AlertDeleted bring the caches back in line with the database and open or close feeds over the
' socket.
Imports System.Text
Imports Constants
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.OleDb
Imports RecordSplitter
Imports Finisar.SQLite
Imports Utilities
Imports Infrastructure

Public Class UserAlertsController

    ''' <summary>
    ''' Keyed by the alert's id, the same key as mobjAlerts, with one UserAlertThread per alert, so
    ''' several alerts on one scrip are each checked.
    ''' </summary>
    Private mobjAlertThreads As Hashtable = New Hashtable
    ''' <summary>
    ''' Cached UserAlert objects keyed by AlertId, each holding its condition rows in
    ''' UserAlertDetails. CacheAlerts fills it, and AlertAdded, AlertEdited and AlertDeleted change
    ''' it. Broadcast matching, the feed lists and GetAlertID_FromKey all read it.
    ''' </summary>
    Private mobjAlerts As Hashtable = New Hashtable
    ''' <summary>
    ''' Maps the other-exchange key of an equity arbitrage alert to that alert's thread, so
    ''' broadcasts for the paired instrument reach it. Each key holds one thread only.
    ''' </summary>
    Private mobjArbitrageCollection As Hashtable = New Hashtable


    ''' <summary>
    ''' These are the leading numbers of the keys GetKey builds (60 for market-by-price, 69 for
    ''' concise index). The open/close senders compare the first comma-separated part of a feed key
    ''' with Security; any other value takes the index branch.
    ''' </summary>
    Enum Security_Index
        Security = 60
        Index = 69
    End Enum

    ''' <summary>
    ''' The steps run in a fixed order. Alerts must be cached before threads can be created for
    ''' them. The broadcast queue is created last, so AddBroadcast drops messages until then.
    ''' Exceptions are logged and not rethrown, so construction never fails outwardly.
    ''' </summary>
    Public Sub New()
        Try
            ' If the database cannot be opened, nothing else is set up. No queue or pump exists,
            ' so every later AddBroadcast call is silently ignored.
            If LocalDbUtility.OpenUserSpecificDatabase(gobjUserAlertConnection, _
                                                       gobjUtilityLoginDetails.UserId, _
                                                       Constants.General.DATABASE_USER_ALERTS, _
                                                       False) Then

                CacheAlerts()

                ' This runs after caching, but the load query already excludes expired rows, so
                ' the order does not change what is cached. It only brings the stored UAActive
                ' flags in line.
                DeactiveElapesedAlerts()

                InitializeAlertsThreads()

                StartAcceptingBroadCast()

            Else
                Console.WriteLine("Unable to fetch database connection.")
                Logger.WriteLog("Unable to fetch database connection.")
                Return
            End If

        Catch ex As Exception
            Logger.WriteLog("Error while Starting UserAlertManager " & ex.Message)
            Logger.WriteLog("Error while Starting UserAlertManager " & ex.StackTrace)

        End Try
    End Sub

    ''' <summary>
    ''' Builds mobjAlerts from a join of alerts and their detail rows. Each alert appears once per
    ''' condition, and the loop folds those rows back into one UserAlert with several
    ''' UserAlertDetails.
    ''' </summary>
    Private Sub CacheAlerts()

        ' The connection is shared with DeactiveElapesedAlerts, AlertAdded and AlertEdited, which
        ' lock the same object, so only one of them uses it at a time.
        SyncLock gobjUserAlertConnection
            Dim lintAlertId As Integer

            Dim lobjSqliteCommand As SQLiteCommand = Nothing
            Dim lobjAdapter As SQLiteDataAdapter = Nothing
            Dim lobjDataSet As DataSet = New DataSet

            Dim lobjAlert As UserAlert = Nothing
            Try
                lobjSqliteCommand = gobjUserAlertConnection.CreateCommand()

                lobjSqliteCommand.CommandType = CommandType.Text

                ' The expiry test compares text, so it holds only while UAValidUpto is stored in
                ' the same "yyyy-MM-dd HH:mm:ss" layout.
                lobjSqliteCommand.CommandText = " SELECT UAID,UAUSID,UAEXID,UASegmentId,UASymbol,UAToken,UANSEToken,UABSEToken,UAIndexName,UACount,UAValidUpto,UAInterval,UAREMARKS " _
                & " ,UADPriceType,UADType,UADValueType,UADValue,UADCount " _
                & " FROM UserAlerts Join UserAlertDetail ON UAID = UADUAID " _
                & " Where UAActive = 1 and UAValidUpto >= '" & System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'  and UAROWSTATE >0 AND UADROWSTATE > 0"

                lobjAdapter = New SQLiteDataAdapter(lobjSqliteCommand)

                lobjAdapter.Fill(lobjDataSet)

                For i As Integer = 0 To lobjDataSet.Tables(0).Rows.Count - 1
                    Dim r As DataRow = lobjDataSet.Tables(0).Rows(i)

                    ' A new UserAlert starts whenever UAID differs from the previous row's, and
                    ' lintAlertId starts at 0. Rows of one alert therefore have to arrive
                    ' together. If the same UAID turned up again later, mobjAlerts.Add would throw
                    ' on the duplicate key, and the Catch would end the load with the alerts read
                    ' so far.
                    If lintAlertId <> r("UAID") Then
                        lobjAlert = New UserAlert()

                        lintAlertId = r("UAID")
                        lobjAlert.AlertId = lintAlertId
                        lobjAlert.UserId = r("UAUSID")
                        lobjAlert.ExchangeId = r("UAEXID")
                        lobjAlert.MarketId = r("UASegmentId")
                        lobjAlert.Token = r("UAToken")
                        lobjAlert.Symbol = LocalDbUtility.GetStringValue(r("UASymbol"))
                        lobjAlert.ZALVITROToken = LocalDbUtility.GetFormattedValue(r("UABSEToken"), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing)
                        lobjAlert.NSEToken = LocalDbUtility.GetFormattedValue(r("UANSEToken"), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing)
                        lobjAlert.IndexName = LocalDbUtility.GetStringValue(r("UAIndexName"))
                        lobjAlert.Count = r("UACount")
                        lobjAlert.Interval = r("UAInterval")
                        lobjAlert.ValidUpTo = r("UAValidUpto")
                        lobjAlert.Remarks = LocalDbUtility.GetStringValue(r("UAREMARKS"))

                        mobjAlerts.Add(lobjAlert.AlertId, lobjAlert)
                    End If

                    ' Every row, including the first one of an alert, adds one condition to the
                    ' alert built most recently. Its hit count is carried over from UADCount.
                    Dim lobjUserAlertDetail As UserAlertDetails = New UserAlertDetails

                    lobjUserAlertDetail.AlertID = r("UAID")
                    lobjUserAlertDetail.PriceType = r("UADPriceType")
                    lobjUserAlertDetail.Type = r("UADType")
                    lobjUserAlertDetail.ValueType = r("UADValueType")
                    lobjUserAlertDetail.Value = r("UADValue")
                    lobjUserAlertDetail.NoOfTimesHit = r("UADCount")

                    lobjAlert.UserAlertDetails.Add(lobjUserAlertDetail)
                Next

            Catch ex As Exception
                Logger.WriteLog("Error while Fetching Alerts from DataBase." & ex.Message)
            Finally
                If lobjAdapter IsNot Nothing Then
                    lobjAdapter = Nothing
                End If

                If lobjDataSet IsNot Nothing Then
                    lobjDataSet = Nothing
                End If
            End Try
        End SyncLock

    End Sub

    ''' <summary>
    ''' Marks as inactive every stored alert whose UAValidUpto text sorts before now, and stamps it
    ''' with the current time and user. The comparison is textual, so it follows the same layout
    ''' rule as the load query.
    ''' </summary>
    Private Sub DeactiveElapesedAlerts()
        SyncLock gobjUserAlertConnection
            Dim lobjSqlCommand As SQLiteCommand = gobjUserAlertConnection.CreateCommand()

            Try
                lobjSqlCommand.CommandType = CommandType.Text

                lobjSqlCommand.CommandText = " Update UserAlerts Set UAActive = 0, UALastUpdatedAt = '" & System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "',UALastUpdatedBy = " & gobjUtilityLoginDetails.UserId & " Where UAValidUpto < '" & System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'"

                lobjSqlCommand.ExecuteNonQuery()

            Catch ex As Exception
                Logger.WriteLog("Error in DeactiveElapsedAlerts." & ex.Message)

            Finally
                If lobjSqlCommand IsNot Nothing Then
                    lobjSqlCommand = Nothing
                End If
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Gives each cached alert its own UserAlertThread and wires its AlertHit event to
    ''' HandleAlertHit before the thread is registered under the alert's id.
    ''' </summary>
    Private Sub InitializeAlertsThreads()
        Dim strArbitrageMessageKey As String = ""
        For Each i In mobjAlerts.Keys
            Dim lobjAlert As UserAlert = mobjAlerts.Item(i)


            Dim lobjAlertThread As New UserAlertThread(lobjAlert)
            AddHandler lobjAlertThread.AlertHit, AddressOf HandleAlertHit

            If Not mobjAlertThreads.Contains(i) Then
                mobjAlertThreads.Add(i, lobjAlertThread)
            End If
            ' An equity arbitrage alert also watches the same instrument on the other exchange.
            ' For an alert on the ZALVITRO exchange the extra key is "60^" + EX_NSE_VALUE + "^" +
            ' market + "^" + NSEToken, and the reverse for NSE.
            If lobjAlert.Is_Arbitrage AndAlso lobjAlert.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                Dim lstrBuilder As New StringBuilder()

                lstrBuilder.Append(60)
                lstrBuilder.Append("^")
                If Constants.General.EX_ZALVITRO_VALUE = lobjAlert.ExchangeId Then
                    lstrBuilder.Append(Constants.General.EX_NSE_VALUE)
                    lstrBuilder.Append("^")
                    lstrBuilder.Append(lobjAlert.MarketId)
                    lstrBuilder.Append("^")
                    lstrBuilder.Append(lobjAlert.NSEToken)

                    strArbitrageMessageKey = lstrBuilder.ToString()
                ElseIf Constants.General.EX_NSE_VALUE = lobjAlert.ExchangeId Then

                    lstrBuilder.Append(Constants.General.EX_ZALVITRO_VALUE)
                    lstrBuilder.Append("^")
                    lstrBuilder.Append(lobjAlert.MarketId)
                    lstrBuilder.Append("^")
                    lstrBuilder.Append(lobjAlert.ZALVITROToken)
                    strArbitrageMessageKey = lstrBuilder.ToString()
                End If
                ' When several arbitrage alerts share the same other-side key, the first one
                ' registered keeps the slot. Later ones are not reached through this map.
                If Not mobjArbitrageCollection.Contains(strArbitrageMessageKey) Then
                    mobjArbitrageCollection.Add(strArbitrageMessageKey, lobjAlertThread)
                End If

            End If


        Next
    End Sub


    ''' <summary>
    ''' Handles AlertHit and runs on whichever thread raised the event. The string arguments are
    ''' passed straight into a UserAlertHitNotification, except that index price types get their
    ''' symbol swapped for the index label. Nothing happens while gobjUserAlertsHit is Nothing.
    ''' </summary>
    Private Sub HandleAlertHit(ByVal pstrAlertId As String, ByVal pstrPriceType As String, ByVal pstrType As String, ByVal pstrValueType As String, _
                               ByVal pstrValue As String, ByVal pstrValueHit As String, ByVal pstrTotalCount As String _
                               , ByVal pstrNoOfTimesHit As String, ByVal pstrLastHitAs As String, ByVal pstrRemarks As String, _
                               ByVal pstrKey As String, ByVal pstrSymbol As String)

        If gobjUserAlertsHit IsNot Nothing Then
            Try

                If pstrPriceType = Constants.UserAlertDetailBean.PRICETYPE_INDEX_VALUE OrElse pstrPriceType = Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE OrElse pstrPriceType = Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE Then

                    ' Index keys have the form "69^id", so for the key "69^5" element 1 is "5",
                    ' which is looked up in gobjIndicesById. When that yields Nothing, the symbol
                    ' received is kept.
                    Dim lstrArray() As String = pstrKey.Split("^"c)
                    Dim indice As Utilities.UtilitiesHelper.Indices = gobjUtilityScript.gobjIndicesById(lstrArray(1))
                    If indice IsNot Nothing Then
                        pstrSymbol = indice.Label
                    End If


                End If


                gobjUserAlertsHit.Add(New UserAlertHitNotification(pstrAlertId, pstrPriceType, pstrType, pstrValueType, pstrValue, pstrValueHit, pstrTotalCount, pstrNoOfTimesHit, pstrLastHitAs, pstrRemarks, pstrKey, pstrSymbol))

            Catch ex As Exception
                Logger.WriteLog("Error in HandleAlertHit " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Setting this to True ends the pump loop. The flag is read at the top of each pass, so the
    ''' pump stops within about one 100 ms sleep once any current message is done.
    ''' </summary>
    Property StopBroadcastPump As Boolean

#Region "BroadCast"
    ''' <summary>
    ''' The raw queue is only reached through the synchronized wrapper below, which lets producer
    ''' threads enqueue while the pump dequeues.
    ''' </summary>
    Private mobjBroadCastQueue As Queue

    Private mobjBroadcastSyncQueue As Queue

    Private mobjBroadcastWinProcThread As Thread
    Private mobjBroadCastThread As Thread
    Private mstrBroadcastStream As String

    Public Sub AddBroadcast(ByVal pstrMsg As String)
        Try
            ' Messages that are blank or whitespace, or that arrive before StartAcceptingBroadCast
            ' has created the queue, are dropped without logging.
            If mobjBroadcastSyncQueue IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(pstrMsg) Then
                mobjBroadcastSyncQueue.Enqueue(pstrMsg)
            End If
        Catch ex As Exception
            Logger.WriteLog("Exception In AddBroadcast " & ex.Message)
        End Try
    End Sub

    Private Sub StartAcceptingBroadCast()
        mobjBroadCastQueue = New Queue()
        mobjBroadcastSyncQueue = Queue.Synchronized(mobjBroadCastQueue)

        ' A new Thread is a foreground thread by default, so this loop keeps the process alive
        ' until StopBroadcastPump is set.
        mobjBroadcastWinProcThread = New System.Threading.Thread(AddressOf BroadCastPump)
        mobjBroadcastWinProcThread.Name = "Use Alert Broadcast Pump"
        mobjBroadcastWinProcThread.Start()
    End Sub

    Private Sub BroadCastPump()

        While True
            Try

                If StopBroadcastPump Then Exit While

                ' The pump is the only consumer, so a message counted here is still present when
                ' Dequeue runs.
                If (mobjBroadcastSyncQueue.Count > 0) Then

                    mstrBroadcastStream = mobjBroadcastSyncQueue.Dequeue()

                    If mstrBroadcastStream IsNot Nothing AndAlso mstrBroadcastStream.Trim.Length > 0 Then
                        BroadCastMsgArrived(mstrBroadcastStream)
                        mstrBroadcastStream = ""
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Excelption In BroadCastPump " & ex.Message)
            End Try
            ' The sleep runs after every pass, even when more messages are waiting, so the pump
            ' handles at most about ten messages per second. A faster producer makes the queue
            ' grow.
            Thread.Sleep(100)
        End While


    End Sub

    ''' <summary>
    ''' Sends a broadcast to every thread concerned: each cached alert whose ToString equals the
    ''' message key, plus the arbitrage thread registered under that key, if any.
    ''' </summary>
    Private Sub BroadCastMsgArrived(ByVal pstrMsg As String)
        Dim lobjUserAlertThread As UserAlertThread
        Try
            Dim lstrKey As String = ""


            lstrKey = GetKey(pstrMsg)
            ' Every alert on the broadcast's instrument checks it.
            For Each lobjAlert As UserAlert In New ArrayList(mobjAlerts.Values)
                ' The Hashtable indexer gives Nothing for an id with no thread, and such alerts
                ' are skipped.
                lobjUserAlertThread = mobjAlertThreads.Item(lobjAlert.AlertId)
                If lobjUserAlertThread IsNot Nothing AndAlso lobjAlert.ToString() = lstrKey Then lobjUserAlertThread.CheckValues(lstrKey, pstrMsg)
            Next
            lobjUserAlertThread = mobjArbitrageCollection.Item(lstrKey)
            If lobjUserAlertThread IsNot Nothing Then
                lobjUserAlertThread.CheckValues(lstrKey, pstrMsg)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in BroadcastMsgArrived in UserAlertsController" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the lookup key from a broadcast's first record. A market-by-price message with fields
    ''' 2, 3 and 4 equal to 1, 2 and 500 gives "60^1^2^500", and a concise index message with field
    ''' 1 equal to 5 gives "69^5". Any other message type gives "", so alerts that compare against
    ''' it are not matched.
    ''' </summary>
    Function GetKey(ByVal pstrMBPOrIndexMessage As String) As String

        Dim lstrBuilder As New StringBuilder()

        Dim lstrUserAlertKey As String = ""

        Dim lobjRecordHelper As New RecordHelper(pstrMBPOrIndexMessage)

        If lobjRecordHelper.getField(0, 0) = Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT Then
            lstrBuilder.Append(60)
            lstrBuilder.Append("^")
            lstrBuilder.Append(lobjRecordHelper.getField(0, 2))
            lstrBuilder.Append("^")
            lstrBuilder.Append(lobjRecordHelper.getField(0, 3))
            lstrBuilder.Append("^")
            lstrBuilder.Append(lobjRecordHelper.getField(0, 4))
            lstrUserAlertKey = lstrBuilder.ToString()

        ElseIf lobjRecordHelper.getField(0, 0) = Constants.MessageIdentifiers.MESSAGE_Concise_Index Then
            lstrBuilder.Append(69)
            lstrBuilder.Append("^")
            lstrBuilder.Append(lobjRecordHelper.getField(0, 1))
            lstrUserAlertKey = lstrBuilder.ToString()
        End If

        Return lstrUserAlertKey
    End Function

    ''' <summary>
    ''' Returns True when either a cached alert has the message's key or an arbitrage thread is
    ''' registered under it. The Hashtable's default property gives Nothing for a missing key.
    ''' </summary>
    Function IS_AlertAddedForScrip(ByVal pstrMBPOrIndexMessage As String) As Boolean
        Dim lblnAlertApplied As Boolean
        Dim lstrKey As String = ""
        lstrKey = GetKey(pstrMBPOrIndexMessage)
        If GetAlertID_FromKey(lstrKey) <> -1 Then
            lblnAlertApplied = True
        End If
        If Not lblnAlertApplied AndAlso mobjArbitrageCollection IsNot Nothing AndAlso mobjArbitrageCollection(lstrKey) IsNot Nothing Then
            lblnAlertApplied = True
        End If
        Return lblnAlertApplied
    End Function

    ''' <summary>
    ''' Returns the first cached alert with this key, or -1 when no cached alert has it.
    ''' </summary>
    Function GetAlertID_FromKey(ByVal pstrKey As String) As Integer
        Dim lintAlertID As Integer = -1
        ' This searches a copy of the values in hashtable order, so when several alerts share a
        ' key, "first" means whichever one that enumeration yields first.
        Dim lobjAlert As UserAlert = New ArrayList(mobjAlerts.Values).Cast(Of UserAlert).FirstOrDefault(Function(a) a.ToString() = pstrKey)
        If lobjAlert IsNot Nothing Then
            lintAlertID = lobjAlert.AlertId
        End If
        Return lintAlertID
    End Function


    ''' <summary>
    ''' Reorders a three-part "^" key into the market-by-price layout. For example, "500^1^2"
    ''' becomes "60^1^2^500". A key with fewer than three parts throws IndexOutOfRangeException.
    ''' </summary>
    Function ConvertMWKeyTo_AlertKey(ByVal pstrKey As String) As String
        Dim lstrBuilder As New StringBuilder()
        Dim pstrKeyArray() As String = pstrKey.Split("^"c)
        lstrBuilder.Append(60)
        lstrBuilder.Append("^")
        lstrBuilder.Append(pstrKeyArray(1))
        lstrBuilder.Append("^")
        lstrBuilder.Append(pstrKeyArray(2))
        lstrBuilder.Append("^")
        lstrBuilder.Append(pstrKeyArray(0))
        Return lstrBuilder.ToString()
    End Function


    ''' <summary>
    ''' Lists "token^exchange^market" for every non-index alert. Duplicates are kept when several
    ''' alerts share an instrument. A failure on one alert is logged and the rest are still
    ''' processed.
    ''' </summary>
    Function TokenColl() As ArrayList

        Dim lstrTokenArrayList = New ArrayList()
        For Each i In mobjAlerts.Keys
            Try
                Dim lobjUserAlert As UserAlert = mobjAlerts.Item(i)
                If Not lobjUserAlert.Is_IndexAlert Then
                    Dim sb As New StringBuilder()

                    sb.Append(lobjUserAlert.Token)
                    sb.Append("^")
                    sb.Append(lobjUserAlert.ExchangeId)
                    sb.Append("^")
                    sb.Append(lobjUserAlert.MarketId)
                    lstrTokenArrayList.Add(sb.ToString)
                End If

            Catch ex As Exception
                Logger.WriteLog("Error while generating the Token Collection in UserAlertController " & ex.Message)
            End Try
        Next

        Return lstrTokenArrayList
    End Function


    ''' <summary>
    ''' Lists the Token of each index alert, without removing duplicates.
    ''' </summary>
    Function IndicesColl() As ArrayList

        Dim lstrIndicesArrayList = New ArrayList()
        For Each i In mobjAlerts.Keys
            Try
                Dim lobjUserAlert As UserAlert = mobjAlerts.Item(i)
                If lobjUserAlert.Is_IndexAlert Then
                    lstrIndicesArrayList.Add(lobjUserAlert.Token)
                End If

            Catch ex As Exception
                Logger.WriteLog("Error while generating the Indices Collection in UserAlertController " & ex.Message)
            End Try
        Next

        Return lstrIndicesArrayList
    End Function

    ''' <summary>
    ''' Collects the distinct feed keys that the open/close senders need: each alert's
    ''' MBPMessageKey, plus its ArbitrageMBPKey when that is not blank. Contains keeps each key only
    ''' once, even when several alerts share it.
    ''' </summary>
    Private Function TokenColl_ForMBPMessage() As ArrayList

        Dim lstrTokenArrayList = New ArrayList()
        For Each i In mobjAlerts.Keys
            Try
                Dim lobjUserAlert As UserAlert = mobjAlerts.Item(i)
                If Not lstrTokenArrayList.Contains(lobjUserAlert.MBPMessageKey) Then
                    lstrTokenArrayList.Add(lobjUserAlert.MBPMessageKey)
                End If
                If Not String.IsNullOrWhiteSpace(lobjUserAlert.ArbitrageMBPKey) Then
                    If Not lstrTokenArrayList.Contains(lobjUserAlert.ArbitrageMBPKey) Then
                        lstrTokenArrayList.Add(lobjUserAlert.ArbitrageMBPKey)
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error while generating the Token Collection in UserAlertController " & ex.Message)
            End Try
        Next

        Return lstrTokenArrayList
    End Function

    ''' <summary>
    ''' Appends one request string per feed key to the two ByRef lists and names each one "MESSAGE"
    ''' plus the running counter. If pintCount is 3 on entry, the first name added is "MESSAGE3",
    ''' and pintCount comes back one higher for each non-blank message.
    ''' </summary>
    Public Sub GetAllMessageString(ByRef pobjParameters As ArrayList, ByRef pobjValues As ArrayList, ByRef pintCount As Integer)
        Dim lobjArrlst As ArrayList = TokenColl_ForMBPMessage()
        Dim lstrMsg As String
        Dim lstrStringArr() As String
        If lobjArrlst IsNot Nothing AndAlso lobjArrlst.Count > 0 Then
            For lintCount As Integer = 0 To lobjArrlst.Count - 1
                ' Each key is split on commas. Its first part must be numeric, because CDbl on
                ' anything else throws out of this method, which has no handler.
                lstrStringArr = CStr(lobjArrlst(lintCount)).Split(","c)
                If (CDbl(lstrStringArr(0)) = Security_Index.Security) Then
                    lstrMsg = GetMBPMessageString(MBPMessageCalledFrom.UserAlert, True, lstrStringArr(1))
                Else
                    ' The index message is built with pblnOpenAll True, so it is produced even
                    ' when the already-sent check would otherwise suppress it.
                    lstrMsg = GetIndexMessage(True, lstrStringArr(1), True)
                End If
                If Not String.IsNullOrWhiteSpace(lstrMsg) Then
                    pobjParameters.Add("MESSAGE" & pintCount)
                    pobjValues.Add(lstrMsg)
                    pintCount += 1
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' With pblnOpenAll set, it sends an open request for every distinct feed key. Otherwise it
    ''' sends one for the single key given, and a Nothing key makes it return without sending
    ''' anything.
    ''' </summary>
    Public Sub SendOpenMBPMessage(ByVal pblnOpenAll As Boolean, Optional ByVal pstrMBPMessageKey As String = Nothing)
        Dim lobjArrlst As ArrayList
        Dim lstrMsg As String
        Dim lstrStringArr() As String
        If pblnOpenAll Then
            lobjArrlst = TokenColl_ForMBPMessage()
        Else
            If pstrMBPMessageKey Is Nothing Then
                Return
            End If
            lobjArrlst = New ArrayList
            lobjArrlst.Add(pstrMBPMessageKey)
        End If


        If (lobjArrlst IsNot Nothing) AndAlso lobjArrlst.Count > 0 Then
            ''Send the MBP/Index Request Message over Socket
            For lintCount As Integer = 0 To lobjArrlst.Count - 1
                lstrStringArr = CStr(lobjArrlst(lintCount)).Split(","c)
                If (CDbl(lstrStringArr(0)) = Security_Index.Security) Then
                    lstrMsg = GetMBPMessageString(MBPMessageCalledFrom.UserAlert, True, lstrStringArr(1))
                    SendMessagesOverSocket(lstrMsg)
                Else
                    ' Here GetIndexMessage runs the already-sent check, and when that check
                    ' suppresses the message, the empty string it returns is still passed to
                    ' SendMessagesOverSocket.
                    lstrMsg = GetIndexMessage(True, lstrStringArr(1))
                    SendMessagesOverSocket(lstrMsg)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirrors SendOpenMBPMessage with close requests. AlertDeleted calls it for a single key.
    ''' </summary>
    Private Sub SendCloseMBPMessage(ByVal pblnCloseAll As Boolean, Optional ByVal pstrMBPMessageKey As String = Nothing)
        Dim lobjArrlst As ArrayList
        Dim lstrMsg As String
        Dim lstrStringArr() As String
        If pblnCloseAll Then

            lobjArrlst = TokenColl_ForMBPMessage()
        Else
            If pstrMBPMessageKey Is Nothing Then
                Return
            End If
            lobjArrlst = New ArrayList
            lobjArrlst.Add(pstrMBPMessageKey)
        End If


        If (lobjArrlst IsNot Nothing) AndAlso lobjArrlst.Count > 0 Then
            ''Send the MBP/Index Request Message over Socket
            For lintCount As Integer = 0 To lobjArrlst.Count - 1
                lstrStringArr = CStr(lobjArrlst(lintCount)).Split(","c)
                If (CDbl(lstrStringArr(0)) = Security_Index.Security) Then
                    lstrMsg = GetMBPMessageString(MBPMessageCalledFrom.UserAlert, False, lstrStringArr(1))
                    SendMessagesOverSocket(lstrMsg)
                Else
                    ' pblnCloseAll goes in as GetIndexMessage's pblnOpenAll, so closing everything
                    ' skips the already-sent check, while a single close is still subject to it.
                    lstrMsg = GetIndexMessage(False, lstrStringArr(1), pblnCloseAll)
                    SendMessagesOverSocket(lstrMsg)
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Builds "OPENCONCISEINDEX|user|loginkey|indexId", or the CLOSE form, so user 101 and index 5
    ''' give "OPENCONCISEINDEX|101|&lt;loginkey&gt;|5". When pblnOpenAll is False and
    ''' CheckifIndexMessageAlreadySent reports the index as already sent, it returns "". Because
    ''' OrElse short-circuits, CInt is applied to pstrIndexId only when pblnOpenAll is False, and
    ''' only then can a non-numeric id throw.
    ''' </summary>
    Private Function GetIndexMessage(ByVal pblnOpen As Boolean, ByVal pstrIndexId As String, Optional ByVal pblnOpenAll As Boolean = False) As String
        Dim lstrMessageBuilder As New StringBuilder
        If pblnOpenAll OrElse Not CheckifIndexMessageAlreadySent(MBPMessageCalledFrom.UserAlert, CInt(pstrIndexId)) Then
            If (pblnOpen) Then
                lstrMessageBuilder.Append("OPENCONCISEINDEX")
            Else
                lstrMessageBuilder.Append("CLOSECONCISEINDEX")
            End If
            lstrMessageBuilder.Append("|")
            lstrMessageBuilder.Append(gobjUtilityLoginDetails.UserId)
            lstrMessageBuilder.Append("|")
            lstrMessageBuilder.Append(gobjUtilityLoginDetails.LoginKeyValue)
            lstrMessageBuilder.Append("|")
            lstrMessageBuilder.Append(pstrIndexId)
        End If
        Return lstrMessageBuilder.ToString
    End Function
#End Region


    ''' <summary>
    ''' To sync up the memory after new alert added to the setups from other interfaces.
    ''' </summary> 
    ''' <remarks></remarks>
    Public Sub AlertAdded(ByVal plngAlertId As Long)
        SyncLock gobjUserAlertConnection
            Dim lintAlertId As Integer

            Dim lobjSqliteCommand As SQLiteCommand = Nothing
            Dim lobjAdapter As SQLiteDataAdapter = Nothing
            Dim lobjDataSet As DataSet = New DataSet

            Dim lobjAlert As UserAlert = Nothing
            Dim lobjUserAlertDetail As UserAlertDetails = Nothing
            Try
                lobjSqliteCommand = gobjUserAlertConnection.CreateCommand()

                lobjSqliteCommand.CommandType = CommandType.Text

                ' The filters match CacheAlerts but are restricted to one UAID, so an alert that
                ' is inactive, expired or soft-deleted yields no rows and leaves the caches
                ' untouched.
                lobjSqliteCommand.CommandText = " SELECT UAID,UAUSID,UAEXID,UASegmentId,UASYMBOL,UAToken,UANSEToken,UABSEToken,UAIndexName,UACount,UAValidUpto,UAInterval,UAREMARKS " _
                & " ,UADPriceType,UADType,UADValueType,UADValue ,UADCount " _
                & " FROM UserAlerts Join UserAlertDetail ON UAID = UADUAID " _
                & " Where UAID = " & plngAlertId & " and  UAActive = 1 and UAValidUpto >= '" & System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'  AND UAROWSTATE >0 AND UADROWSTATE > 0"

                lobjAdapter = New SQLiteDataAdapter(lobjSqliteCommand)

                lobjAdapter.Fill(lobjDataSet)

                For i As Integer = 0 To lobjDataSet.Tables(0).Rows.Count - 1
                    Dim r As DataRow = lobjDataSet.Tables(0).Rows(i)

                    If lintAlertId <> r("UAID") Then
                        lobjAlert = New UserAlert()

                        lintAlertId = r("UAID")
                        lobjAlert.AlertId = lintAlertId
                        lobjAlert.UserId = r("UAUSID")
                        lobjAlert.ExchangeId = r("UAEXID")
                        lobjAlert.MarketId = r("UASegmentId")
                        lobjAlert.Symbol = LocalDbUtility.GetStringValue(r("UASymbol"))
                        lobjAlert.Token = r("UAToken")
                        lobjAlert.ZALVITROToken = LocalDbUtility.GetFormattedValue(r("UABSEToken"), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing)
                        lobjAlert.NSEToken = LocalDbUtility.GetFormattedValue(r("UANSEToken"), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing)
                        lobjAlert.IndexName = LocalDbUtility.GetStringValue(r("UAIndexName"))
                        lobjAlert.Count = r("UACount")
                        lobjAlert.Interval = r("UAInterval")
                        lobjAlert.ValidUpTo = r("UAValidUpto")
                        lobjAlert.Remarks = LocalDbUtility.GetStringValue(r("UAREMARKS"))

                        ' Indexer assignment adds the alert, or replaces any cached entry with the
                        ' same id, without throwing on a duplicate.
                        mobjAlerts.Item(lobjAlert.AlertId) = lobjAlert
                    End If

                    lobjUserAlertDetail = New UserAlertDetails

                    lobjUserAlertDetail.AlertID = r("UAID")
                    lobjUserAlertDetail.PriceType = r("UADPriceType")
                    lobjUserAlertDetail.Type = r("UADType")
                    lobjUserAlertDetail.ValueType = r("UADValueType")
                    lobjUserAlertDetail.Value = r("UADValue")
                    lobjUserAlertDetail.NoOfTimesHit = r("UADCount")

                    lobjAlert.UserAlertDetails.Add(lobjUserAlertDetail)
                Next

                ' lobjUserAlertDetail is set only when at least one row was read, so a thread is
                ' created and feeds are opened only for an alert that was actually loaded.
                If lobjUserAlertDetail IsNot Nothing Then
                    Dim strArbitrageMessageKey As String = ""
                    Dim lobjAlertThread As New UserAlertThread(lobjAlert)
                    AddHandler lobjAlertThread.AlertHit, AddressOf HandleAlertHit


                    ' Any earlier thread for this id is overwritten, so broadcasts go to the new
                    ' thread from now on.
                    mobjAlertThreads.Item(lobjAlert.AlertId) = lobjAlertThread
                    If lobjAlert.Is_Arbitrage AndAlso lobjAlert.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                        Dim lstrBuilder As New StringBuilder()

                        lstrBuilder.Append(60)
                        lstrBuilder.Append("^")
                        If Constants.General.EX_ZALVITRO_VALUE = lobjAlert.ExchangeId Then
                            lstrBuilder.Append(Constants.General.EX_NSE_VALUE)
                            lstrBuilder.Append("^")
                            lstrBuilder.Append(lobjAlert.MarketId)
                            lstrBuilder.Append("^")
                            lstrBuilder.Append(lobjAlert.NSEToken)

                            strArbitrageMessageKey = lstrBuilder.ToString()
                        ElseIf Constants.General.EX_NSE_VALUE = lobjAlert.ExchangeId Then

                            lstrBuilder.Append(Constants.General.EX_ZALVITRO_VALUE)
                            lstrBuilder.Append("^")
                            lstrBuilder.Append(lobjAlert.MarketId)
                            lstrBuilder.Append("^")
                            lstrBuilder.Append(lobjAlert.ZALVITROToken)
                            strArbitrageMessageKey = lstrBuilder.ToString()
                        End If
                        ' The arbitrage feed is opened only when this other-side key was not
                        ' registered yet. An existing registration keeps its thread, and no second
                        ' open request is sent.
                        If Not mobjArbitrageCollection.Contains(strArbitrageMessageKey) Then
                            mobjArbitrageCollection.Add(strArbitrageMessageKey, lobjAlertThread)
                            SendOpenMBPMessage(False, lobjAlert.ArbitrageMBPKey)
                        End If
                    End If
                    ' The alert's own feed is always requested, even when another alert on the
                    ' same scrip has already opened it.
                    SendOpenMBPMessage(False, lobjAlert.MBPMessageKey)
                End If

            Catch ex As Exception
                Logger.WriteLog("Error in Alert Added." & ex.Message)
            Finally
                If lobjAdapter IsNot Nothing Then
                    lobjAdapter = Nothing
                End If

                If lobjDataSet IsNot Nothing Then
                    lobjDataSet = Nothing
                End If
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' To sync up the memory after new alert Updated from other interfaces.
    ''' </summary> 
    ''' <remarks></remarks>
    Public Sub AlertEdited(ByVal plngAlertId As Long)
        SyncLock gobjUserAlertConnection
            Dim lintAlertId As Integer

            Dim lobjSqliteCommand As SQLiteCommand = Nothing
            Dim lobjAdapter As SQLiteDataAdapter = Nothing
            Dim lobjDataSet As DataSet = New DataSet

            Dim lobjAlert As UserAlert = Nothing
            Dim lobjUserAlertDetail As UserAlertDetails = Nothing

            Try
                lobjSqliteCommand = gobjUserAlertConnection.CreateCommand()

                lobjSqliteCommand.CommandType = CommandType.Text

                lobjSqliteCommand.CommandText = " SELECT UAID,UAUSID,UAEXID,UASegmentId,UASYMBOL,UAToken,UANSEToken,UABSEToken,UAIndexName,UACount,UAValidUpto,UAInterval,UAREMARKS " _
                & " ,UADPriceType,UADType,UADValueType,UADValue,UADCount " _
                & " FROM UserAlerts Join UserAlertDetail ON UAID = UADUAID " _
                & " Where UAID = " & plngAlertId & " and  UAActive = 1 and UAValidUpto >= '" & System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "' AND  UAROWSTATE >0 AND UADROWSTATE > 0"

                lobjAdapter = New SQLiteDataAdapter(lobjSqliteCommand)

                lobjAdapter.Fill(lobjDataSet)

                For i As Integer = 0 To lobjDataSet.Tables(0).Rows.Count - 1
                    Dim r As DataRow = lobjDataSet.Tables(0).Rows(i)

                    If lintAlertId <> r("UAID") Then
                        lobjAlert = New UserAlert()

                        lintAlertId = r("UAID")
                        lobjAlert.AlertId = lintAlertId
                        lobjAlert.UserId = r("UAUSID")
                        lobjAlert.ExchangeId = r("UAEXID")
                        lobjAlert.MarketId = r("UASegmentId")
                        lobjAlert.Symbol = LocalDbUtility.GetStringValue(r("UASymbol"))
                        lobjAlert.Token = r("UAToken")
                        lobjAlert.ZALVITROToken = LocalDbUtility.GetFormattedValue(r("UABSEToken"), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing)
                        lobjAlert.NSEToken = LocalDbUtility.GetFormattedValue(r("UANSEToken"), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing)
                        lobjAlert.IndexName = LocalDbUtility.GetStringValue(r("UAIndexName"))
                        lobjAlert.Count = r("UACount")
                        lobjAlert.Interval = r("UAInterval")
                        lobjAlert.ValidUpTo = r("UAValidUpto")
                        lobjAlert.Remarks = LocalDbUtility.GetStringValue(r("UAREMARKS"))

                        ' The edit is applied only when the alert is already cached and its key,
                        ' as given by ToString, is unchanged. Otherwise the loop stops on the
                        ' first row, before any detail is built, so the thread step below is
                        ' skipped.
                        If mobjAlerts.Contains(lobjAlert.AlertId) AndAlso mobjAlerts(lobjAlert.AlertId).ToString() = lobjAlert.ToString() Then
                            mobjAlerts.Item(lobjAlert.AlertId) = lobjAlert

                        Else
                            Exit For
                        End If
                    End If

                    lobjUserAlertDetail = New UserAlertDetails

                    lobjUserAlertDetail.AlertID = r("UAID")
                    lobjUserAlertDetail.PriceType = r("UADPriceType")
                    lobjUserAlertDetail.Type = r("UADType")
                    lobjUserAlertDetail.ValueType = r("UADValueType")
                    lobjUserAlertDetail.Value = r("UADValue")
                    ' Conditions start again from zero hits after an edit, whereas loading and
                    ' adding carry UADCount over.
                    lobjUserAlertDetail.NoOfTimesHit = 0

                    lobjAlert.UserAlertDetails.Add(lobjUserAlertDetail)
                Next

                If lobjUserAlertDetail IsNot Nothing Then
                    Dim strArbitrageMessageKey As String = ""
                    Dim lobjAlertThread As New UserAlertThread(lobjAlert)
                    AddHandler lobjAlertThread.AlertHit, AddressOf HandleAlertHit


                    ' The new thread replaces the old one only when one exists. Unlike AlertAdded,
                    ' no feed open request is sent, because the key, and so the subscribed feed,
                    ' is the same.
                    If mobjAlertThreads.Contains(lobjAlert.AlertId) Then
                        mobjAlertThreads.Item(lobjAlert.AlertId) = lobjAlertThread
                    End If

                    If lobjAlert.Is_Arbitrage AndAlso lobjAlert.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                        Dim lstrBuilder As New StringBuilder()

                        lstrBuilder.Append(60)
                        lstrBuilder.Append("^")
                        If Constants.General.EX_ZALVITRO_VALUE = lobjAlert.ExchangeId Then
                            lstrBuilder.Append(Constants.General.EX_NSE_VALUE)
                            lstrBuilder.Append("^")
                            lstrBuilder.Append(lobjAlert.MarketId)
                            lstrBuilder.Append("^")
                            lstrBuilder.Append(lobjAlert.NSEToken)

                            strArbitrageMessageKey = lstrBuilder.ToString()
                        ElseIf Constants.General.EX_NSE_VALUE = lobjAlert.ExchangeId Then

                            lstrBuilder.Append(Constants.General.EX_ZALVITRO_VALUE)
                            lstrBuilder.Append("^")
                            lstrBuilder.Append(lobjAlert.MarketId)
                            lstrBuilder.Append("^")
                            lstrBuilder.Append(lobjAlert.ZALVITROToken)
                            strArbitrageMessageKey = lstrBuilder.ToString()
                        End If
                        ' Unlike AlertAdded, an existing arbitrage registration is overwritten, so
                        ' the edited alert's thread takes over that key.
                        If Not mobjArbitrageCollection.Contains(strArbitrageMessageKey) Then
                            mobjArbitrageCollection.Add(strArbitrageMessageKey, lobjAlertThread)

                        Else
                            mobjArbitrageCollection.Item(strArbitrageMessageKey) = lobjAlertThread
                        End If

                    End If
                End If


            Catch ex As Exception
                Logger.WriteLog("Error in Alert Added." & ex.Message)
            Finally
                If lobjAdapter IsNot Nothing Then
                    lobjAdapter = Nothing
                End If

                If lobjDataSet IsNot Nothing Then
                    lobjDataSet = Nothing
                End If
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' To sync up the memory after Alert Deleted from other interfaces.
    ''' </summary> 
    ''' <remarks></remarks>
    Public Sub AlertDeleted(ByVal plngAlertId As Long)

        If mobjAlerts IsNot Nothing Then
            ' Only the first alert with a matching id is handled. The Exit For after the removals
            ' is needed because continuing a For Each over a Hashtable after Remove would throw.
            For Each lobjAlert As UserAlert In mobjAlerts.Values
                If lobjAlert IsNot Nothing Then
                    If lobjAlert.AlertId = plngAlertId Then
                        ' The feeds are closed while the alert is still in hand, because its keys
                        ' come from the alert object; the scrip's feed stays open for its other alerts.
                        Dim lintAlertId As Integer = lobjAlert.AlertId, lstrAlertKey As String = lobjAlert.ToString()
                        If Not New ArrayList(mobjAlerts.Values).Cast(Of UserAlert).Any(Function(a) a.AlertId <> lintAlertId AndAlso a.ToString() = lstrAlertKey) Then SendCloseMBPMessage(False, lobjAlert.MBPMessageKey)

                        ' The arbitrage feed is closed for any non-index arbitrage alert, without
                        ' checking whether other alerts still use that key.
                        If lobjAlert.Is_Arbitrage AndAlso Not lobjAlert.Is_IndexAlert Then
                            SendCloseMBPMessage(False, lobjAlert.ArbitrageMBPKey)
                        End If

                        ' The thread and the alert are removed by the same id, so both caches stay
                        ' keyed alike.
                        mobjAlertThreads.Remove(lobjAlert.AlertId)


                        mobjAlerts.Remove(lobjAlert.AlertId)

                        Exit For
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Keeps the text before the first space and appends " 23:30:00'". For example, "X 09:15:00"
    ''' becomes "X 23:30:00'", so the result always ends in a single quote. A string with no space
    ''' is kept whole before the suffix.
    ''' </summary>
    Public Function ConvertDateTime(ByVal pstrDateString As String) As String
        Dim lstrDateTime() = pstrDateString.Trim.Split(" "c)
        pstrDateString = lstrDateTime(0) & " 23:30:00'"
        Return pstrDateString
    End Function

End Class
