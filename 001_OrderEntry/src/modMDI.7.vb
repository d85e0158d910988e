' Sends market and order data to clients on gobjServerSocket, choosing each client by its tag:
' "CHART" clients get data as is, "ExcelId" and "AlgoTrading" clients get lines ending in CRLF.
' Servlet responses for the order book, trade book and net position are rebuilt as pipe-delimited
' rows, with columns placed by the list forms' position hashes, and each row is queued on
' gobjSync_ExcelAndChartMsgQueue. ExcelAndChartMsgPump drains that queue on its own thread and
' passes each message to SendDataToExcel, which adds scrip details to code "60" messages before
' sending. The queue, the server socket's client list and gobjExcelOrderColl are module-level
' state shared by these routines.
Imports SocketConnection
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Threading
Imports Constants
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports ContractSelector
Imports KeyMaps
Imports GetDataForStocks
Imports ExportData
Imports Infrastructure
Partial Module modMDI

#Region "Public Objects"

#End Region

#Region "Send Async Data For Chart Servelet"

    ''' <summary>
    ''' Sends pstrData unchanged, with no CRLF added, to every connected client whose tag is exactly
    ''' "CHART", addressing each by its intIndex.
    ''' </summary>
    Private Sub SendAsynchDataToChart(ByVal pstrData As String)
        ' An exception is only logged, so a failed send also skips the clients after it in the
        ' list for this message.
        Try
            If (gobjServerSocket IsNot Nothing) Then
                For i As Integer = 0 To (gobjServerSocket.gobjList.Count() - 1)
                    ' Client slots can be Nothing, and so can their tags, so both are checked
                    ' before the tag is compared.
                    If (gobjServerSocket.gobjList(i) IsNot Nothing) Then
                        If gobjServerSocket.gobjList(i).sTag IsNot Nothing Then

                            If gobjServerSocket.gobjList(i).sTag = "CHART" Then
                                gobjServerSocket.Send(pstrData, gobjServerSocket.gobjList(i).intIndex)
                            End If

                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In SendAsynchDataToChart : " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Send Async for Excel User"
    ''' <summary>
    ''' Runs on gobjExcelAndChartMsgMessagePumpThread, which InitializeServerSocket starts: hands
    ''' each queued message on to SendDataToExcel until the terminal closes.
    ''' </summary>
    Private Sub ExcelAndChartMsgPump()
        ' Polls the queue rather than blocking on it, so the loop ends within one sleep after
        ' gblnMDIClosing is set.
        While Not gblnMDIClosing
            If gobjSync_ExcelAndChartMsgQueue IsNot Nothing AndAlso gobjSync_ExcelAndChartMsgQueue.Count > 0 Then
                SendDataToExcel(CType(gobjSync_ExcelAndChartMsgQueue.Dequeue(), MessageArrivedEventArgs))
            Else
                ' The 10 ms sleep runs only when the queue is empty, so a backlog is drained
                ' without pausing between messages.
                Thread.Sleep(10)
            End If
        End While
    End Sub

    ''' <summary>
    ''' Chooses the outgoing text by message code: "60" messages are rebuilt with scrip columns, and
    ''' every other code goes to the Excel clients unchanged.
    ''' </summary>
    Public Sub SendDataToExcel(ByVal pobjMessageString As MessageArrivedEventArgs)
        Dim lstrMessageString As String
        If (pobjMessageString.MessageCode = "60") Then
            ' The raw message is split into fields so AddScripDataToMBPMessage can copy them by
            ' index.
            Dim lobjMBPMessageRecordHelper As New RecordSplitter.RecordHelper(pobjMessageString.MessageString)
            lstrMessageString = AddScripDataToMBPMessage(lobjMBPMessageRecordHelper)
            ' AddScripDataToMBPMessage returns Nothing after a logged failure, and in that case
            ' nothing is sent for this message.
            If lstrMessageString IsNot Nothing Then SendAsynchDataToExcel(lstrMessageString)
        Else
            SendAsynchDataToExcel(pobjMessageString.MessageString)
        End If
    End Sub

    ''' <summary>
    ''' Builds the output with the same number of fields as record 0 and puts six scrip columns at
    ''' positions 7 to 12. Input fields 0 to 6 are copied first, and input fields from 7 on move up
    ''' by six. With 20 input fields the output is input 0-6, then the six scrip columns, then input
    ''' 7-13. Every field, even an empty one, is followed by "|", so the string ends with a pipe.
    ''' </summary>
    Private Function AddScripDataToMBPMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String
        Dim lstrDisplaystring As New System.Text.StringBuilder
        Dim lobjScript As IScript

        ' The scrip is looked up from fields 2, 4 and 3 of record 0, passed in that order. It may
        ' be Nothing, and then each scrip column is left empty.
        lobjScript = gobjUtilityScript.GetScript(pobjRecordHelper.getField(0, 2), pobjRecordHelper.getField(0, 4), pobjRecordHelper.getField(0, 3))
        Try
            For lintFieldCounter As Integer = 0 To pobjRecordHelper.numberOfFields(0) - 1
                If lintFieldCounter < 7 Then
                    lstrDisplaystring.Append(pobjRecordHelper.getField(0, lintFieldCounter))
                    lstrDisplaystring.Append("|")
                ElseIf lintFieldCounter > 12 Then
                    ' Output position 13 takes input field 7, because six columns were inserted
                    ' before it.
                    lstrDisplaystring.Append(pobjRecordHelper.getField(0, lintFieldCounter - 6))
                    lstrDisplaystring.Append("|")
                Else
                    Select Case lintFieldCounter

                        Case 7

                            ' Position 7 is the instrument name, filled only for scrips whose
                            ' MarketId is above the equity market value, which are read as
                            ' ContractBase.
                            If ( _
                                     lobjScript IsNot Nothing AndAlso lobjScript.MarketId > CDbl(General.MKT_EQUITY_VALUE)) Then

                                lstrDisplaystring.Append(CType(lobjScript, ContractBase).InstrumentName)
                                lstrDisplaystring.Append("|")
                            Else
                                ' An empty column is still closed with "|", so later fields keep
                                ' their positions whatever kind of scrip this is.
                                lstrDisplaystring.Append("")
                                lstrDisplaystring.Append("|")
                            End If
                        Case 8
                            ' The symbol is written for any scrip that was found, whatever its
                            ' market.
                            If lobjScript IsNot Nothing Then lstrDisplaystring.Append(lobjScript.Symbol)
                            lstrDisplaystring.Append("|")
                        Case 9
                            ' Series only applies when MarketId equals the equity market value,
                            ' and then the scrip is read as SecurityBase.
                            If (lobjScript IsNot Nothing AndAlso lobjScript.MarketId = CDbl(General.MKT_EQUITY_VALUE)) Then

                                lstrDisplaystring.Append(CType(lobjScript, SecurityBase).Series)
                                lstrDisplaystring.Append("|")
                            Else
                                lstrDisplaystring.Append("")
                                lstrDisplaystring.Append("|")
                            End If
                        ' Positions 10 to 12 hold expiry date, strike price and option type,
                        ' filled only for scrips above the equity market, as at position 7.
                        Case 10
                            If (lobjScript IsNot Nothing AndAlso lobjScript.MarketId > CDbl(General.MKT_EQUITY_VALUE)) Then

                                lstrDisplaystring.Append(CType(lobjScript, ContractBase).ExpiryDate)
                                lstrDisplaystring.Append("|")
                            Else
                                lstrDisplaystring.Append("")
                                lstrDisplaystring.Append("|")
                            End If
                        Case 11
                            If (lobjScript IsNot Nothing AndAlso lobjScript.MarketId > CDbl(General.MKT_EQUITY_VALUE)) Then

                                lstrDisplaystring.Append(CType(lobjScript, ContractBase).StrikePrice)
                                lstrDisplaystring.Append("|")
                            Else
                                lstrDisplaystring.Append("")
                                lstrDisplaystring.Append("|")
                            End If

                        Case 12

                            If (lobjScript IsNot Nothing AndAlso lobjScript.MarketId > CDbl(General.MKT_EQUITY_VALUE)) Then

                                lstrDisplaystring.Append(CType(lobjScript, ContractBase).OptionType)
                                lstrDisplaystring.Append("|")
                            Else
                                lstrDisplaystring.Append("")
                                lstrDisplaystring.Append("|")
                            End If

                    End Select
                End If
            Next
        Catch ex As Exception
            ' On an exception, Nothing is returned and no line is sent.
            Logger.WriteLog("Error In Add scriptDataToMBPMessage : " & ex.Message)
            Return Nothing
        End Try

        ' Returned only when every field was appended without an exception.
        Return lstrDisplaystring.ToString
    End Function

    ''' <summary>
    ''' Each client tagged "ExcelId" or "AlgoTrading" gets the data followed by CRLF, and every send
    ''' is written to the log with the data.
    ''' </summary>
    Public Sub SendAsynchDataToExcel(ByVal pstrData As String)
        Dim lintCounter As Integer
        Try
            If (gobjServerSocket IsNot Nothing) Then
                ' Clients with any other tag, or none, are skipped.
                For lintCounter = 0 To (gobjServerSocket.gobjList.Count() - 1)
                    If (gobjServerSocket.gobjList(lintCounter) IsNot Nothing) Then
                        If gobjServerSocket.gobjList(lintCounter).sTag IsNot Nothing Then

                            If gobjServerSocket.gobjList(lintCounter).sTag = "ExcelId" Then
                                gobjServerSocket.Send(pstrData & vbCrLf, gobjServerSocket.gobjList(lintCounter).intIndex)
                                Logger.WriteLog("Excel" & pstrData)
                            ElseIf gobjServerSocket.gobjList(lintCounter).sTag = "AlgoTrading" Then

                                gobjServerSocket.Send(pstrData & vbCrLf, gobjServerSocket.gobjList(lintCounter).intIndex)
                                Logger.WriteLog("Send Data To AlgoExcel" & pstrData)
                            End If

                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' Errors are logged and swallowed, so the pump thread that calls this keeps running.
            Logger.WriteLog("Error In SendAsynchDataToExcel : " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Send Data from Servelet to Groups."
    ''' <summary>
    ''' Turns an order-book servlet response into one queued row per order. Nothing is queued unless
    ''' field 0 of record 0 equals the success flag.
    ''' </summary>
    Public Sub ConvertServeletResponseToSocketResponse(ByVal pstrResult As String)
        Try

            Dim lobjrecord As RecordHelper
            ' Slots 0 to 73 are set to "" so any column the hash doesn't fill still shows up as an
            ' empty field between pipes.
            Dim larrstrField(73) As String

            For i As Integer = 0 To 73
                larrstrField(i) = ""
            Next

            lobjrecord = New RecordHelper(pstrResult)
            If (lobjrecord.getField(0, 0) = General.SUCCESS_FLAG) Then
                ' Slots 0 and 1 hold the header values 75 and 2073. Hash positions below 2 are
                ' skipped so these slots are never overwritten.
                larrstrField(0) = CStr(75)
                larrstrField(1) = CStr(2073)
                ' Data rows start at record 5, and the row count comes from field 2 of record 0
                ' minus one. If that field is 4, records 5, 6 and 7 are read.
                For i As Integer = 0 To lobjrecord.getField(0, 2) - 2
                    ' Each column name in OrderLocationHash is looked up in the current record,
                    ' and its value goes to the slot the hash maps it to.
                    For Each lfield As Object In frmListOrders.OrderLocationHash.Keys
                        If (frmListOrders.OrderLocationHash(lfield) >= 2) Then
                            If (lfield = "EXCH") Then
                                ' Exchange names are sent as exchange ids.
                                larrstrField(frmListOrders.OrderLocationHash(lfield)) = gobjUtilityEMS.GetExchangeId(lobjrecord.getFieldByName((i + 5), lfield, 1))
                            ElseIf (lfield = "SEGMENT") Then
                                ' A futures segment is sent as the currency market value when INST
                                ' TYPE is "FUTCUR" and as the derivative market value otherwise.
                                ' Other segments go through GetSegmentId.
                                If (gobjUtilityEMS.GetSegmentId(lobjrecord.getFieldByName((i + 5), lfield, 1)) = General.SGT_FUTURES_VALUE) Then
                                    If lobjrecord.getFieldByName((i + 5), "INST TYPE", 1).Trim().ToUpper() = "FUTCUR" Then
                                        larrstrField(frmListOrders.OrderLocationHash(lfield)) = General.MKT_CURRENCY_VALUE
                                    Else
                                        larrstrField(frmListOrders.OrderLocationHash(lfield)) = General.MKT_DERIVATIVE_VALUE
                                    End If
                                Else
                                    larrstrField(frmListOrders.OrderLocationHash(lfield)) = gobjUtilityEMS.GetSegmentId(lobjrecord.getFieldByName((i + 5), lfield, 1))
                                End If

                            ElseIf (lfield = "PRICE") Then
                                ' Price is scaled to an integer-style value: ×10000 for the EX_USE
                                ' exchange and ×100 for all others, so 12.5 becomes 125000 or
                                ' 1250.
                                If (lobjrecord.getFieldByName((i + 5), "EXCH", 1).ToUpper = General.EX_USE.ToUpper) Then
                                    larrstrField(frmListOrders.OrderLocationHash(lfield)) = lobjrecord.getFieldByName((i + 5), lfield, 1) * 10000
                                Else
                                    larrstrField(frmListOrders.OrderLocationHash(lfield)) = lobjrecord.getFieldByName((i + 5), lfield, 1) * 100
                                End If
                            ElseIf (lfield.ToString.Contains("VOLUME")) Then
                                ' A volume that compares equal to Nothing is sent as "0" instead
                                ' of an empty field.
                                If (lobjrecord.getFieldByName((i + 5), lfield, 1) = Nothing) Then
                                    larrstrField(frmListOrders.OrderLocationHash(lfield)) = "0"
                                Else
                                    larrstrField(frmListOrders.OrderLocationHash(lfield)) = lobjrecord.getFieldByName((i + 5), lfield, 1)
                                End If

                            ElseIf (lfield.ToString.Contains("QTY")) Then
                                ' Quantity columns get the same default of "0".
                                If (lobjrecord.getFieldByName((i + 5), lfield, 1) = Nothing) Then
                                    larrstrField(frmListOrders.OrderLocationHash(lfield)) = "0"
                                Else
                                    larrstrField(frmListOrders.OrderLocationHash(lfield)) = lobjrecord.getFieldByName((i + 5), lfield, 1)
                                End If

                            Else
                                larrstrField(frmListOrders.OrderLocationHash(lfield)) = lobjrecord.getFieldByName((i + 5), lfield, 1)
                            End If

                            ' Records which OEID each exchange order number belongs to. A number
                            ' already present is overwritten, so the latest row wins.
                            If (lfield.ToString.Contains("EX. ORDER NO") And gobjExcelOrderColl IsNot Nothing) Then
                                If (gobjExcelOrderColl.ContainsKey(lobjrecord.getFieldByName((i + 5), lfield, 1)) = False) Then
                                    gobjExcelOrderColl.Add(lobjrecord.getFieldByName((i + 5), lfield, 1), lobjrecord.getFieldByName((i + 5), "OEID", 1))
                                Else
                                    gobjExcelOrderColl.Item(lobjrecord.getFieldByName((i + 5), lfield, 1)) = lobjrecord.getFieldByName((i + 5), "OEID", 1)
                                End If
                            End If
                        End If
                    Next
                    ' The slot array is reused for every row. Each mapped slot is overwritten on
                    ' every pass, and the other slots stay empty.
                    Dim lmsg As New MessageArrivedEventArgs(String.Join("|", larrstrField))
                    If gobjSync_ExcelAndChartMsgQueue IsNot Nothing Then
                        ' If the queue is not yet created, the row is dropped.
                        gobjSync_ExcelAndChartMsgQueue.Enqueue(lmsg)
                    End If
                    ' Waits 5 ms after each queued row. An exception part way through stops the
                    ' remaining rows, and rows already queued stay in the queue.
                    Thread.Sleep(5)
                Next
            End If

        Catch ex As Exception
            Logger.WriteLog("Error In ConvertServeletResponseToSocketResponse : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Works like the order-book conversion above, but uses TradeLocationHash, 51 slots and the
    ''' header values 75 and 2222.
    ''' </summary>
    Public Sub ConvertTradeBookServeletResponseToSocketResponse(ByVal pstrResult As String)
        Try

            Dim lobjrecord As RecordHelper
            Dim larrstrField(50) As String

            For i As Integer = 0 To 50
                larrstrField(i) = ""
            Next

            lobjrecord = New RecordHelper(pstrResult)
            If (lobjrecord.getField(0, 0) = General.SUCCESS_FLAG) Then
                larrstrField(0) = CStr(75)
                larrstrField(1) = CStr(2222)
                ' Trade rows also start at record 5, and their count again comes from field 2 of
                ' record 0 minus one.
                For i As Integer = 0 To lobjrecord.getField(0, 2) - 2
                    For Each lfield As Object In frmListOrders.TradeLocationHash.Keys
                        If (frmListOrders.TradeLocationHash(lfield) >= 2) Then
                            If (lfield = "EXCH") Then
                                larrstrField(frmListOrders.TradeLocationHash(lfield)) = gobjUtilityEMS.GetExchangeId(lobjrecord.getFieldByName((i + 5), lfield, 1))
                            ElseIf (lfield = "SEGMENT") Then
                                ' Segment and price use the same mapping and scaling as in the
                                ' order-book conversion.
                                If (gobjUtilityEMS.GetSegmentId(lobjrecord.getFieldByName((i + 5), lfield, 1)) = General.SGT_FUTURES_VALUE) Then
                                    If lobjrecord.getFieldByName((i + 5), "INST TYPE", 1).Trim().ToUpper() = "FUTCUR" Then
                                        larrstrField(frmListOrders.TradeLocationHash(lfield)) = General.MKT_CURRENCY_VALUE
                                    Else
                                        larrstrField(frmListOrders.TradeLocationHash(lfield)) = General.MKT_DERIVATIVE_VALUE
                                    End If
                                Else
                                    larrstrField(frmListOrders.TradeLocationHash(lfield)) = gobjUtilityEMS.GetSegmentId(lobjrecord.getFieldByName((i + 5), lfield, 1))
                                End If

                            ElseIf (lfield = "PRICE") Then
                                If (lobjrecord.getFieldByName((i + 5), "EXCH", 1).ToUpper = General.EX_USE.ToUpper) Then
                                    larrstrField(frmListOrders.TradeLocationHash(lfield)) = lobjrecord.getFieldByName((i + 5), lfield, 1) * 10000
                                Else
                                    larrstrField(frmListOrders.TradeLocationHash(lfield)) = lobjrecord.getFieldByName((i + 5), lfield, 1) * 100
                                End If
                            ElseIf (lfield.ToString.Contains("QTY")) Then
                                ' An empty quantity is sent as "0". Trade rows have no special
                                ' handling for volume columns.
                                If (lobjrecord.getFieldByName((i + 5), lfield, 1) = Nothing) Then
                                    larrstrField(frmListOrders.TradeLocationHash(lfield)) = "0"
                                Else
                                    larrstrField(frmListOrders.TradeLocationHash(lfield)) = lobjrecord.getFieldByName((i + 5), lfield, 1)
                                End If

                            ElseIf (lfield.ToString.Contains("QTY")) Then
                                If (lobjrecord.getFieldByName((i + 5), lfield, 1) = Nothing) Then
                                    larrstrField(frmListOrders.TradeLocationHash(lfield)) = "0"
                                Else
                                    larrstrField(frmListOrders.TradeLocationHash(lfield)) = lobjrecord.getFieldByName((i + 5), lfield, 1)
                                End If

                            Else
                                larrstrField(frmListOrders.TradeLocationHash(lfield)) = lobjrecord.getFieldByName((i + 5), lfield, 1)
                            End If

                            ' Maps each order number to the row's TRID in gobjExcelOrderColl,
                            ' adding it or overwriting an existing entry.
                            If (lfield.ToString.Contains("ORD. NO") And gobjExcelOrderColl IsNot Nothing) Then
                                If (gobjExcelOrderColl.ContainsKey(lobjrecord.getFieldByName((i + 5), lfield, 1)) = False) Then
                                    gobjExcelOrderColl.Add(lobjrecord.getFieldByName((i + 5), lfield, 1), lobjrecord.getFieldByName((i + 5), "TRID", 1))
                                Else
                                    gobjExcelOrderColl.Item(lobjrecord.getFieldByName((i + 5), lfield, 1)) = lobjrecord.getFieldByName((i + 5), "TRID", 1)
                                End If
                            End If
                        End If
                    Next
                    Dim lmsg As New MessageArrivedEventArgs(String.Join("|", larrstrField))
                    If gobjSync_ExcelAndChartMsgQueue IsNot Nothing Then
                        gobjSync_ExcelAndChartMsgQueue.Enqueue(lmsg)
                    End If
                    ' The 5 ms wait runs after every trade row, as for orders.
                    Thread.Sleep(5)
                Next
            End If

        Catch ex As Exception
            Logger.WriteLog("Error In ConvertTradeServeletResponseToSocketResponse : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Turns a net-position servlet response into queued rows of 61 slots. Only slot 0 holds a
    ''' header, the value 82, so hash positions from 1 on are filled.
    ''' </summary>
    Public Sub ConvertNetPositionServeletResponseToSocketResponse(ByVal pstrResult As String)
        Try

            Dim lobjrecord As RecordHelper
            Dim larrstrField(60) As String

            For i As Integer = 0 To 60
                larrstrField(i) = ""
            Next

            lobjrecord = New RecordHelper(pstrResult)
            If (lobjrecord.getField(0, 0) = General.SUCCESS_FLAG) Then
                larrstrField(0) = CStr(82)
                For i As Integer = 0 To lobjrecord.getField(0, 2) - 2
                    For Each lfield As Object In frmListNetPosition.NetPositionHash.Keys
                        ' Unlike the order and trade conversions, position 1 is a data column
                        ' here.
                        If (frmListNetPosition.NetPositionHash(lfield) >= 1) Then
                            ' The display names BUY VALUE and SELL VALUE are read from the
                            ' response columns "B. Val" and "S. Val". All other names are read as
                            ' they are.
                            If lfield.ToString = "BUY VALUE" Then
                                larrstrField(frmListNetPosition.NetPositionHash(lfield)) = lobjrecord.getFieldByName((i + 5), "B. Val", 1)
                            ElseIf lfield.ToString = "SELL VALUE" Then
                                larrstrField(frmListNetPosition.NetPositionHash(lfield)) = lobjrecord.getFieldByName((i + 5), "S. Val", 1)
                            Else
                                larrstrField(frmListNetPosition.NetPositionHash(lfield)) = lobjrecord.getFieldByName((i + 5), lfield, 1)
                            End If

                        End If

                    Next
                    Dim lmsg As New MessageArrivedEventArgs(String.Join("|", larrstrField))
                    If gobjSync_ExcelAndChartMsgQueue IsNot Nothing Then
                        gobjSync_ExcelAndChartMsgQueue.Enqueue(lmsg)
                    End If
                    ' Each position row is queued with a 5 ms wait after it.
                    Thread.Sleep(5)
                Next
            End If

        Catch ex As Exception
            Logger.WriteLog("Error In ConvertNetPositionServeletResponseToSocketResponse : " & ex.Message)
        End Try

    End Sub
#End Region

#Region "Order Status"
    ''' <summary>
    ''' Queues an order-status cell update for the Excel clients. For watch "W1", row 3, column 5
    ''' and value 1 the text is "810|W1|3|5|1".
    ''' </summary>
    Public Sub SendOrderStatusToExcel(ByVal pstrMarketWatchName As String, ByVal pRow As Integer, ByVal pCol As Integer, ByVal pVal As Integer)
        Dim lstrData As String
        lstrData = "810|" + pstrMarketWatchName + "|" + CStr(pRow) + "|" + CStr(pCol) + "|" + CStr(pVal)
        ' If the queue doesn't exist yet, the update is dropped and no error is raised.
        If gobjSync_ExcelAndChartMsgQueue IsNot Nothing Then
            gobjSync_ExcelAndChartMsgQueue.Enqueue(New MessageArrivedEventArgs(lstrData))
        End If
    End Sub

#End Region
End Module
