' Turns a raw trade feed message into a TradeTickerData for the ticker, and can load the newest
' matching order row from the database into a per-instance buffer. GetCurrentTradeInfo strips a
' download header, splits the rest into records with RecordHelper, and returns ticker data from
' the first code 2222 trade record that builds without error. Code 51 records are only copied into
' CurrentTrade. CurrentTrade and CurrentOrder are instance state shared by all three methods, and
' both are wiped at the start of each GetCurrentTradeInfo call. GetFieldValue reads CurrentOrder
' as GetCurrentOrderInfo left it.
Imports System.Text
Imports System.Data.SqlClient
Imports RecordSplitter
Imports System.Exception

Public Class TradeInfoRetriever

    ''' <summary>
    ''' Resized to 55 slots (0 to 54) by each ReDim. For code 51 records slot i mirrors field i; for
    ''' trade records only a few slots are filled.
    ''' </summary>
    Private CurrentTrade As String()
    ''' <summary>
    ''' After GetCurrentOrderInfo finds a row, slot 0 is unused and slot n holds database column
    ''' n-1, so GetFieldValue(n) reads column n-1.
    ''' </summary>
    Private CurrentOrder As String()

    ''' <summary>
    ''' Leading codes of download header records. A message that starts with one of these, or with
    ''' 0, followed by the column separator has its first record dropped.
    ''' </summary>
    Private Const NO_TRADE_DOWNLOAD As Integer = 3
    Private Const DELTA_TRADE_DOWNLOAD As Integer = 4
    Private Const FULL_TRADE_DOWNLOAD As Integer = 5
    ''' <summary>
    ''' CurrentOrder is given slots 0 to 79, so database columns 0 to 78 land in slots 1 to 79.
    ''' </summary>
    Private Const NUMBER_OF_COLUMNS As Integer = 79


    Public Function GetCurrentTradeInfo(ByVal plngUserIdForConnection As Long, ByVal pstrTradeMessage As String, ByVal plngCount As Long, ByVal pobjCommand As SqlClient.SqlCommand) As TradeTickerData
        ' Array.Clear keeps each array's length but sets every slot to Nothing, so fields from the
        ' previous message cannot reach this one or GetFieldValue.
        If CurrentTrade IsNot Nothing Then Array.Clear(CurrentTrade, 0, CurrentTrade.Length)
        If CurrentOrder IsNot Nothing Then Array.Clear(CurrentOrder, 0, CurrentOrder.Length)
        If pstrTradeMessage.StartsWith(NO_TRADE_DOWNLOAD & Constants.StockConstants.COLUMNSEPARATOR) Or _
         pstrTradeMessage.StartsWith(FULL_TRADE_DOWNLOAD & Constants.StockConstants.COLUMNSEPARATOR) Or _
         pstrTradeMessage.StartsWith(DELTA_TRADE_DOWNLOAD & Constants.StockConstants.COLUMNSEPARATOR) Or _
         pstrTradeMessage.StartsWith("0" & Constants.StockConstants.COLUMNSEPARATOR) Then
            ' For example, "5<sep>header<rec>trade..." keeps only the text after the first record
            ' separator. A header with no record separator leaves an empty message and so no
            ' records.
            Dim lintPointer As Integer = pstrTradeMessage.IndexOf(Constants.StockConstants.RECORDSEPARATOR)
            If lintPointer < 0 Then
                pstrTradeMessage = ""
            Else
                pstrTradeMessage = pstrTradeMessage.Substring(lintPointer + 1)
            End If
        End If

        Dim lobjRecord As New RecordHelper(pstrTradeMessage)
        Dim lintTradeNum As Integer
        Dim llngCounter As Long
        Dim lintExchange As Integer
        Dim lintMarket As Integer
        Dim llngQuantity As Long
        Dim llngToken As Long
        Dim lstrBuySell As String
        Dim lintTransactionCode As Integer

        For lintTradeNum = 0 To lobjRecord.getRecords.Length - 1
            ' Records with zero or one field are skipped.
            If lobjRecord.getRecord(lintTradeNum).Length > 1 Then
                ' Code 51 records are copied field by field and fields past index 54 are dropped.
                ' The loop then moves on without returning.
                If lobjRecord.getField(lintTradeNum, 0) = "51" Then
                    'Order Placed update
                    ReDim CurrentTrade(54)
                    Dim lintloop As Integer
                    For lintloop = 0 To lobjRecord.getRecord(lintTradeNum).Length - 1
                        If lintloop <= 54 Then
                            CurrentTrade(lintloop) = lobjRecord.getField(lintTradeNum, lintloop)
                        End If
                    Next
                Else 'for trade msgs

                    llngCounter = 0
                    ' Only transaction code 2222 builds ticker data; any other code falls through
                    ' to the next record.
                    If (lobjRecord.getField(lintTradeNum, 1) = "2222") Then
                        ' These parses run outside the Try, so a non-numeric field throws out of
                        ' this method instead of being logged here. SetMessageOnTicker's Catch
                        ' then logs it.
                        lintExchange = Integer.Parse(lobjRecord.getField(lintTradeNum, 3))
                        lintMarket = Integer.Parse(lobjRecord.getField(lintTradeNum, 4))
                        llngToken = Long.Parse(lobjRecord.getField(lintTradeNum, 5))
                        llngQuantity = Long.Parse(lobjRecord.getField(lintTradeNum, 11))

                        lstrBuySell = lobjRecord.getField(lintTradeNum, 24)
                        lintTransactionCode = CInt(Long.Parse(lobjRecord.getField(lintTradeNum, 1)))

                        ReDim CurrentTrade(54)
                        ' The branch runs only while order slot 2 is Nothing. CurrentOrder was
                        ' cleared on entry and this method never refills it.
                        If ((GetFieldValue(2) Is Nothing)) Then
                            Try

                                CurrentTrade(0) = lobjRecord.getField(lintTradeNum, 0)
                                CurrentTrade(1) = lobjRecord.getField(lintTradeNum, 2)
                                CurrentTrade(2) = lobjRecord.getField(lintTradeNum, 3)
                                CurrentTrade(3) = lobjRecord.getField(lintTradeNum, 4)
                                CurrentTrade(25) = lobjRecord.getField(lintTradeNum, 9)
                                CurrentTrade(26) = lobjRecord.getField(lintTradeNum, 10)
                                CurrentTrade(11) = GetFieldValue(12)
                                CurrentTrade(12) = GetFieldValue(13)
                                CurrentTrade(24) = GetFieldValue(24)

                                Dim objTradeTickerData As New TradeTickerData
                                ' A non-numeric price field leaves Price as Nothing, and the entry
                                ' is still returned, with an empty price in the ticker text.
                                If IsNumeric(lobjRecord.getField(lintTradeNum, 10)) Then
                                    If (lintMarket.ToString() = Constants.General.MKT_CURRENCY_VALUE) Then
                                        ' Currency prices carry four implied decimals and show all
                                        ' four, so 745025 becomes 74.5025.
                                        objTradeTickerData.Price = FormatNumber(Double.Parse(lobjRecord.getField(lintTradeNum, 10)) / 10000, 4)
                                    ElseIf lintMarket.ToString() = Constants.General.MKT_COMMODITIES_VALUE AndAlso (lintExchange.ToString = Constants.General.EX_ZALVITRO_VALUE OrElse lintExchange.ToString = Constants.General.EX_NSE_VALUE) Then
                                        ' ZALVITRO and NSE commodity prices also carry four implied
                                        ' decimals but show two, so 745025 becomes "74.50".
                                        objTradeTickerData.Price = FormatNumber(Double.Parse(lobjRecord.getField(lintTradeNum, 10)) / 10000, 2)
                                    Else
                                        ' All other markets carry two implied decimals, so 745025
                                        ' becomes 7450.25. FormatNumber may add group separators
                                        ' according to the current culture.
                                        objTradeTickerData.Price = FormatNumber(Double.Parse(lobjRecord.getField(lintTradeNum, 10)) / 100, 2)
                                    End If
                                End If

                                objTradeTickerData.Quantity = lobjRecord.getField(lintTradeNum, 9)
                                objTradeTickerData.Symbol = lobjRecord.getField(lintTradeNum, 36)
                                objTradeTickerData.Exchange = modMDI.gobjUtilityEMS.GetExchangeString(lobjRecord.getField(lintTradeNum, 3))
                                objTradeTickerData.ClientCode = lobjRecord.getField(lintTradeNum, 19)
                                objTradeTickerData.BuySell = lobjRecord.getField(lintTradeNum, 41)
                                ' Returns on the first record that gets this far, so later records
                                ' in the same message are never examined.
                                Return objTradeTickerData
                            Catch lobjException As Exception
                                ' A failure while building this record is logged, and the loop
                                ' continues with the next record.
                                Infrastructure.Logger.WriteLog("TradeInfoRetriever : GetCurrentTradeInfo " & lobjException.Message & _
                                 " " & lobjException.StackTrace)
                            End Try
                        End If
                    End If
                End If
            End If
        Next
        ' Reached when no code 2222 record produced ticker data.
        Return Nothing
    End Function


    ''' <summary>
    ''' Loads the matching order row with the highest Id into CurrentOrder, and the connection must
    ''' already be open. When no row matches, CurrentOrder keeps its previous contents. Errors are
    ''' logged and not rethrown.
    ''' </summary>
    Public Sub GetCurrentOrderInfo(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal plngUserId As Long, ByVal plngOrderNumber As Long, ByVal pintExchange As Integer, ByVal pintMarket As Integer, ByVal plngToken As Long, ByVal pintTransactionCode As Integer, ByVal pstrOEId As String, ByVal pstrRemarks As String)
        Dim objStrBuilder As New StringBuilder
        Dim objCmd As SqlCommand
        Dim objReader As SqlDataReader = Nothing
        Dim strAttributes(8) As String
        Dim fldValues(8) As String

        Try

            ' The query is built by string concatenation. Every filter value is a numeric
            ' parameter, so each is written as a plain number literal.
            objStrBuilder.Append("SELECT * FROM " & Constants.General.TABLE_ORDERS)
            objStrBuilder.Append(" WHERE ")
            objStrBuilder.Append(" UPPER(" & Constants.OrderBean.f_OrderNumber & ") = " & plngOrderNumber)
            objStrBuilder.Append(" AND ")

            ' A user id of zero or less drops the user filter and matches any user's order.
            If plngUserId > 0 Then
                objStrBuilder.Append(Constants.OrderBean.f_UsId & " = " & plngUserId)
                objStrBuilder.Append(" AND ")
            End If
            objStrBuilder.Append(Constants.OrderBean.f_Source & " = " & pintExchange)
            objStrBuilder.Append(" AND ")
            objStrBuilder.Append(Constants.OrderBean.f_Market & " = " & pintMarket)
            objStrBuilder.Append(" AND ")
            objStrBuilder.Append(Constants.OrderBean.f_Token & " = " & plngToken)
            ' Sorting by descending Id makes the first row read the newest matching order.
            objStrBuilder.Append(" ORDER BY ").Append(Constants.OrderBean.f_Id).Append(" DESC")

            objCmd = pobjConnection.CreateCommand()
            objCmd.CommandText = objStrBuilder.ToString
            objReader = objCmd.ExecuteReader
            If objReader.Read Then
                Console.WriteLine("Found Order " & plngOrderNumber & " in ZALRORO")

                Dim intIndx As Integer
                ' Slot 0 stays Nothing, because the loop shifts each column up by one slot.
                ReDim CurrentOrder(NUMBER_OF_COLUMNS)
                For intIndx = 1 To NUMBER_OF_COLUMNS
                    ' GetString throws on a DBNull value, on a non-string column, or when the row
                    ' has fewer than 79 columns. The Catch below logs it, leaving CurrentOrder
                    ' filled only up to that column.
                    CurrentOrder(intIndx) = LocalDbUtility.GetStringValue(objReader.GetString(intIndx - 1))
                Next

                ' Remaining rows are read and discarded before Close. The same drain runs on the
                ' no-row path and in the Catch.
                If Not objReader.IsClosed Then
                    While objReader.Read
                    End While
                    objReader.Close()
                End If
                objReader = Nothing
            Else
                If Not objReader.IsClosed Then
                    While objReader.Read
                    End While
                    objReader.Close()
                End If
                objReader = Nothing
            End If

        Catch objEx As Exception
            Infrastructure.Logger.WriteLog("TradeInfoRetriever : GetCurrentOrderInfo " & objEx.Message & _
             " " & objEx.StackTrace)
            ' The reader is still Nothing here if the failure came before ExecuteReader returned.
            If objReader IsNot Nothing AndAlso Not objReader.IsClosed Then
                While objReader.Read
                End While
                objReader.Close()
            End If
            objReader = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Returns Nothing when no order buffer exists or the slot lies past its end. With a loaded
    ''' order, n maps to database column n-1.
    ''' </summary>
    Public Function GetFieldValue(ByVal pintOrderField As Integer) As String
        If CurrentOrder IsNot Nothing AndAlso CurrentOrder.Length > pintOrderField Then
            Return CurrentOrder(pintOrderField)
        End If
        Return Nothing
    End Function
End Class
