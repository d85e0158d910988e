' Checks one user alert against each incoming market-by-price or concise-index message and raises
' AlertHit for every alert detail whose condition is met. CheckValues parses the message into
' mobjRecordHelper and works out what kind of message it is. For each detail that may still fire,
' it then picks the message field that matches the detail's PriceType, or a spread or percentage
' built from fields. CompareValues reads the same parsed message, brings the value to the scaled
' integer form and tests it against the detail's stored Value with equal, greater-or-equal or
' less-or-equal. A hit updates the detail's hit count and hit time, which CheckValues reads on
' later messages to throttle repeats, while arbitrage details keep one price from each of two keys
' on the detail itself.
Imports RecordSplitter
Imports Utilities
Imports Constants
Imports Infrastructure

Public Class UserAlertThread
    ''' <summary>
    ''' Holds the message parsed by the latest CheckValues call; CompareValues reads its fields from
    ''' here, so it must be set before CompareValues runs.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' The alert whose details are checked; its Count, Interval, Remarks, Symbol and ToString key
    ''' feed both the throttle test and the event.
    ''' </summary>
    Private mobjUserAlert As UserAlert
    ''' <summary>
    ''' True for a market-by-price message and False for a concise-index message; if a message
    ''' carries neither identifier, the value from the previous call (False at first) is kept.
    ''' </summary>
    Private mblnIS_MBP_Message As Boolean
    Private mintMultiplyingFactor As Integer

    ''' <summary>
    ''' Raised from CompareValues on the calling thread for each hit; Value reaches the handler at
    ''' display scale, while ValueHit stays in the scaled integer form, and the numbers and hit time
    ''' arrive converted to strings.
    ''' </summary>
    Public Event AlertHit(ByVal pstrAlertId As String, ByVal pstrPriceType As String, ByVal pstrType As String, ByVal pstrValueType As String, ByVal pstrValue As String, _
                            ByVal pstrValueHit As String, ByVal pstrTotalCount As String, ByVal pstrNoOfTimesHit As String, ByVal pstrLastHitAs As String, ByVal pstrRemarks As String, _
                            ByVal pstrKey As String, ByVal pstrSymbol As String)

    Public Sub New(ByRef pobjUserAlert As UserAlert)
        ' Prices are compared as whole numbers scaled by this factor, so a field of 123.45 becomes
        ' 12345: the alert screen saves the threshold in Value at the same scale, and AlertHit
        ' divides it back down.
        mintMultiplyingFactor = General.AMOUNT_FACTOR
        ' Details reached through this alert are updated by later calls: hit counts, hit times,
        ' circuit thresholds and arbitrage prices.
        mobjUserAlert = pobjUserAlert
    End Sub

    Public Sub CheckValues(ByVal pstrKey As String, ByVal pstrMBPOrIndiceMessage As String)
        ' A fresh parse for each message; it replaces the previous one in the field that
        ' CompareValues reads.
        mobjRecordHelper = New RecordHelper(pstrMBPOrIndiceMessage)

        If mobjRecordHelper.getField(0, 0) = MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT Then
            mblnIS_MBP_Message = True

        ElseIf mobjRecordHelper.getField(0, 0) = MessageIdentifiers.MESSAGE_Concise_Index Then
            mblnIS_MBP_Message = False
        End If

        Dim lstrFieldValue, lstrValueInDecimal1, strExchangeName, strValue As String

        ' Each detail is handled in its own Try, so a bad field, such as non-numeric text that
        ' makes CDec throw, is logged and the loop moves on to the next detail.
        For Each objUserAlertDetails As UserAlertDetails In mobjUserAlert.UserAlertDetails
            Try
                ' A detail fires only while its hit count is below the alert's Count. It must also
                ' have never hit (LastHitAt still the default date, tested by its text), or more
                ' whole seconds than Interval must have passed since its last hit. For example,
                ' with Count 3 and Interval 60, a detail that hit 20 seconds ago is skipped until
                ' 61 seconds have passed, and after its third hit it never fires again.
                If objUserAlertDetails.NoOfTimesHit < mobjUserAlert.Count AndAlso ((objUserAlertDetails.LastHitAt.ToString = "01/01/0001 00:00:00") OrElse DateDiff(DateInterval.Second, objUserAlertDetails.LastHitAt, DateTime.Now) > mobjUserAlert.Interval) Then
                    If mblnIS_MBP_Message = True Then
                        ' Only a market-by-price message for this alert's own key drives the
                        ' ordinary price types; one for any other key goes to the Else branch,
                        ' where it can only feed the second leg of an arbitrage.
                        If mobjUserAlert.ToString = pstrKey Then
                            If objUserAlertDetails.PriceType = UserAlertDetailBean.PRICETYPE_LTP_VALUE Then
                                lstrFieldValue = mobjRecordHelper.getField(0, 8)
                                ' Blank or zero fields are skipped; without this guard, a zero
                                ' field would satisfy any less-or-equal threshold. The same guard
                                ' repeats in the branches below.
                                If Not String.IsNullOrWhiteSpace(lstrFieldValue) AndAlso CDec(lstrFieldValue) <> 0 Then
                                    CompareValues(8, objUserAlertDetails)
                                End If

                            ElseIf objUserAlertDetails.PriceType = UserAlertDetailBean.PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE Then
                                lstrFieldValue = mobjRecordHelper.getField(0, 11)
                                If Not String.IsNullOrWhiteSpace(lstrFieldValue) AndAlso CDec(lstrFieldValue) <> 0 Then
                                    CompareValues(11, objUserAlertDetails)
                                End If

                            ElseIf objUserAlertDetails.PriceType = UserAlertDetailBean.PRICETYPE_LTPCHANGE_VALUE Then
                                lstrFieldValue = mobjRecordHelper.getField(0, 10)
                                If Not String.IsNullOrWhiteSpace(lstrFieldValue) AndAlso CDec(lstrFieldValue) <> 0 Then
                                    CompareValues(10, objUserAlertDetails)
                                End If

                            ElseIf objUserAlertDetails.PriceType = UserAlertDetailBean.PRICETYPE_MBPBUY_VALUE Then
                                lstrFieldValue = mobjRecordHelper.getField(0, 16)
                                If Not String.IsNullOrWhiteSpace(lstrFieldValue) AndAlso CDec(lstrFieldValue) <> 0 Then
                                    CompareValues(16, objUserAlertDetails)
                                End If

                            ElseIf objUserAlertDetails.PriceType = UserAlertDetailBean.PRICETYPE_MBPSELL_VALUE Then
                                lstrFieldValue = mobjRecordHelper.getField(0, 31)
                                If Not String.IsNullOrWhiteSpace(lstrFieldValue) AndAlso CDec(lstrFieldValue) <> 0 Then
                                    CompareValues(31, objUserAlertDetails)
                                End If

                            ElseIf objUserAlertDetails.PriceType = UserAlertDetailBean.PRICETYPE_TRADEVOLUME_VALUE Then
                                lstrFieldValue = mobjRecordHelper.getField(0, 7)
                                If Not String.IsNullOrWhiteSpace(lstrFieldValue) AndAlso CDec(lstrFieldValue) <> 0 Then
                                    CompareValues(7, objUserAlertDetails)
                                End If

                            ElseIf objUserAlertDetails.PriceType = UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE_VALUE Then
                                lstrFieldValue = mobjRecordHelper.getField(0, 53)

                                ' Field 2 of a market-by-price message holds the exchange name;
                                ' for the two exchanges named here the trade value in field 53 is
                                ' passed on without the factor (see CompareValues).
                                strExchangeName = mobjRecordHelper.getField(0, 2)
                                strValue = mobjRecordHelper.getField(0, 3)

                                If strExchangeName = General.EX_MCX_VALUE OrElse strExchangeName = General.EX_NCDEX_VALUE Then
                                    If Not String.IsNullOrWhiteSpace(lstrFieldValue) AndAlso CDec(lstrFieldValue) <> 0 Then
                                        CompareValues(53, objUserAlertDetails, 0, True)
                                    End If
                                Else
                                    If Not String.IsNullOrWhiteSpace(lstrFieldValue) AndAlso CDec(lstrFieldValue) <> 0 Then
                                        CompareValues(53, objUserAlertDetails)
                                    End If
                                End If

                            ElseIf objUserAlertDetails.PriceType = UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT_VALUE Then
                                ' Circuit alerts overwrite the detail's Type and Value from the
                                ' message, so any comparison and threshold saved for them are
                                ' replaced. The threshold is field 55 scaled by the factor and is
                                ' compared with the last traded price in field 8: with an upper
                                ' limit of 110, the alert fires once the scaled price reaches 110
                                ' times the factor.
                                objUserAlertDetails.Type = UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE
                                lstrFieldValue = mobjRecordHelper.getField(0, 55)
                                If Not String.IsNullOrWhiteSpace(lstrFieldValue) Then
                                    objUserAlertDetails.Value = lstrFieldValue * mintMultiplyingFactor
                                End If

                                ' If field 55 is blank, Value keeps the threshold from an earlier
                                ' message, or the value it was saved with.
                                If objUserAlertDetails.Value > 0 Then
                                    CompareValues(8, objUserAlertDetails)
                                End If

                            ElseIf objUserAlertDetails.PriceType = UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT_VALUE Then
                                ' Same pattern as the upper circuit, using field 56 and
                                ' less-or-equal; here any nonzero Value lets the check run.
                                objUserAlertDetails.Type = UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE
                                lstrFieldValue = mobjRecordHelper.getField(0, 56)
                                If Not String.IsNullOrWhiteSpace(lstrFieldValue) Then
                                    objUserAlertDetails.Value = lstrFieldValue * mintMultiplyingFactor
                                End If

                                If objUserAlertDetails.Value <> 0 Then
                                    CompareValues(8, objUserAlertDetails)
                                End If

                            ElseIf objUserAlertDetails.PriceType = UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE Then
                                lstrFieldValue = mobjRecordHelper.getField(0, 8)
                                If Not String.IsNullOrWhiteSpace(lstrFieldValue) Then
                                    ' ArbitragePrice1 holds this alert's own last price and stays
                                    ' on the detail between messages. The comparison runs only
                                    ' once ArbitragePrice2 has also been filled from another key's
                                    ' message and both prices are nonzero.
                                    objUserAlertDetails.ArbitragePrice1 = lstrFieldValue
                                    If Not String.IsNullOrWhiteSpace(objUserAlertDetails.ArbitragePrice1) AndAlso CDec(objUserAlertDetails.ArbitragePrice1) <> 0 AndAlso Not String.IsNullOrWhiteSpace(objUserAlertDetails.ArbitragePrice2) AndAlso CDec(objUserAlertDetails.ArbitragePrice2) <> 0 Then
                                        ' The spread is scaled by the factor before it arrives in
                                        ' CompareValues as a Long. For example,
                                        ' 105.50 - 100 = 5.5 becomes 55000.
                                        CompareValues(8, objUserAlertDetails, (objUserAlertDetails.ArbitragePrice1 - objUserAlertDetails.ArbitragePrice2) * mintMultiplyingFactor)
                                    End If
                                End If

                            ElseIf objUserAlertDetails.PriceType = UserAlertDetailBean.PRICETYPE_ARBITRAG_PERCENTAGE_VALUE Then
                                lstrFieldValue = mobjRecordHelper.getField(0, 8)
                                If Not String.IsNullOrWhiteSpace(lstrFieldValue) Then
                                    ' Same two-leg rule as above; the percentage is taken over
                                    ' ArbitragePrice1, which the guard keeps nonzero.
                                    objUserAlertDetails.ArbitragePrice1 = lstrFieldValue
                                    If Not String.IsNullOrWhiteSpace(objUserAlertDetails.ArbitragePrice1) AndAlso CDec(objUserAlertDetails.ArbitragePrice1) <> 0 AndAlso Not String.IsNullOrWhiteSpace(objUserAlertDetails.ArbitragePrice2) AndAlso CDec(objUserAlertDetails.ArbitragePrice2) <> 0 Then
                                        ' This is the spread as a percentage of this symbol's
                                        ' price. For example, (105 - 100) / 105 * 100 = 4.76,
                                        ' which is scaled by the factor on the way into CompareValues.
                                        CompareValues(8, objUserAlertDetails, ((objUserAlertDetails.ArbitragePrice1 - objUserAlertDetails.ArbitragePrice2) / objUserAlertDetails.ArbitragePrice1) * 100 * mintMultiplyingFactor)
                                    End If
                                End If
                            End If

                        Else
                            If objUserAlertDetails.PriceType = UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE Then
                                lstrFieldValue = mobjRecordHelper.getField(0, 8)
                                If Not String.IsNullOrWhiteSpace(lstrFieldValue) Then
                                    ' A message for another key updates the second leg and
                                    ' recomputes the same spread as the own-key branch, so a hit
                                    ' can be raised from either side's message.
                                    objUserAlertDetails.ArbitragePrice2 = lstrFieldValue
                                    If Not String.IsNullOrWhiteSpace(objUserAlertDetails.ArbitragePrice1) AndAlso CDec(objUserAlertDetails.ArbitragePrice1) <> 0 AndAlso Not String.IsNullOrWhiteSpace(objUserAlertDetails.ArbitragePrice2) AndAlso CDec(objUserAlertDetails.ArbitragePrice2) <> 0 Then
                                        CompareValues(8, objUserAlertDetails, (objUserAlertDetails.ArbitragePrice1 - objUserAlertDetails.ArbitragePrice2) * mintMultiplyingFactor)
                                    End If
                                End If

                            ElseIf objUserAlertDetails.PriceType = UserAlertDetailBean.PRICETYPE_ARBITRAG_PERCENTAGE_VALUE Then
                                lstrFieldValue = mobjRecordHelper.getField(0, 8)
                                If Not String.IsNullOrWhiteSpace(lstrFieldValue) Then
                                    ' The percentage form, again divided by ArbitragePrice1 as
                                    ' kept from this alert's own messages.
                                    objUserAlertDetails.ArbitragePrice2 = lstrFieldValue
                                    If Not String.IsNullOrWhiteSpace(objUserAlertDetails.ArbitragePrice1) AndAlso CDec(objUserAlertDetails.ArbitragePrice1) <> 0 AndAlso Not String.IsNullOrWhiteSpace(objUserAlertDetails.ArbitragePrice2) AndAlso CDec(objUserAlertDetails.ArbitragePrice2) <> 0 Then
                                        CompareValues(8, objUserAlertDetails, ((objUserAlertDetails.ArbitragePrice1 - objUserAlertDetails.ArbitragePrice2) / objUserAlertDetails.ArbitragePrice1) * 100 * mintMultiplyingFactor)
                                    End If
                                End If
                            End If
                        End If

                    Else
                        ' Index messages are checked for every key passed in, because this branch
                        ' does not compare pstrKey; field 2 is read as the index value and field 3
                        ' as its change.
                        If objUserAlertDetails.PriceType = UserAlertDetailBean.PRICETYPE_INDEX_VALUE Then
                            lstrFieldValue = mobjRecordHelper.getField(0, 2)
                            If Not String.IsNullOrWhiteSpace(lstrFieldValue) AndAlso CDec(lstrFieldValue) <> 0 Then
                                CompareValues(2, objUserAlertDetails)
                            End If

                        ElseIf objUserAlertDetails.PriceType = UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE Then
                            lstrFieldValue = mobjRecordHelper.getField(0, 3)
                            If Not String.IsNullOrWhiteSpace(lstrFieldValue) AndAlso CDec(lstrFieldValue) <> 0 Then
                                CompareValues(3, objUserAlertDetails)
                            End If

                        ElseIf objUserAlertDetails.PriceType = UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE Then
                            ' Both fields must be present; unlike the other branches, a zero
                            ' change is allowed here and gives 0 percent.
                            If Not String.IsNullOrWhiteSpace(mobjRecordHelper.getField(0, 2)) AndAlso mobjRecordHelper.getField(0, 2).Trim().Length > 0 AndAlso _
                                Not String.IsNullOrWhiteSpace(mobjRecordHelper.getField(0, 3)) AndAlso mobjRecordHelper.getField(0, 3).Trim().Length > 0 Then

                                ' This divides the change (field 3) by field 2 less the
                                ' change. For example, with a change of 50 and field 2 at 1050,
                                ' the result is 50 / 1000 * 100 = 5. It is then cut to two
                                ' decimals without rounding.
                                lstrValueInDecimal1 = CDec(mobjRecordHelper.getField(0, 3) / ((CDec(mobjRecordHelper.getField(0, 2))) - (CDec(mobjRecordHelper.getField(0, 3))))) * 100
                                ' The two-decimal result is scaled the same way a raw field would
                                ' be, so 4.76 becomes 4.76 times the factor.
                                CompareValues(3, objUserAlertDetails, Utilities.UtilityValidateChar.GetExactPrecisionWithoutRounding(lstrValueInDecimal1, 2) * mintMultiplyingFactor)
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' The symbol and price type identify which detail failed, since the loop goes on
                ' with the next one.
                Logger.WriteLog("Error in Check Values for Symbol " & mobjUserAlert.Symbol & "  Price Type = " & objUserAlertDetails.PriceType & "  " + ex.Message)
                Logger.WriteLog("STACK TRACE FOR Symbol " & mobjUserAlert.Symbol & "  Price Type = " & objUserAlertDetails.PriceType & "  " + ex.StackTrace)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' pintPositionInMessage is the message field to read. plngCalculatedValue, when it is not
    ''' Long.MinValue, replaces that field and arrives already scaled. pblnTradeValueCheck skips scaling for MCX
    ''' and NCDEX.
    ''' </summary>
    Private Sub CompareValues(ByVal pintPositionInMessage As Integer, ByVal pobjUserAlertDetails As UserAlertDetails, Optional ByVal plngCalculatedValue As Long = Long.MinValue, Optional ByVal pblnTradeValueCheck As Boolean = False)
        Try
            Dim strExchangeName, strValue As String
            Dim llngFieldValue As Long
            strExchangeName = mobjRecordHelper.getField(0, 2)
            strValue = mobjRecordHelper.getField(0, 3)

            ' Only when the caller asks for it and the exchange is one of the two named is the
            ' trimmed field text converted to Long as it stands, without the factor.
            If (strExchangeName = General.EX_MCX_VALUE OrElse strExchangeName = General.EX_NCDEX_VALUE) AndAlso pblnTradeValueCheck = True Then
                llngFieldValue = (mobjRecordHelper.getField(0, pintPositionInMessage).Trim())
            Else
                If plngCalculatedValue = Long.MinValue Then
                    ' A blank field here would throw and be logged; CheckValues checks for blanks
                    ' before calling.
                    llngFieldValue = mobjRecordHelper.getField(0, pintPositionInMessage) * mintMultiplyingFactor
                Else
                    llngFieldValue = plngCalculatedValue
                End If
            End If


            ' Value and llngFieldValue are both in the scaled integer form, so these are exact
            ' integer tests; a Type other than these three raises nothing.
            If pobjUserAlertDetails.Type = UserAlertDetailBean.TYPE_EQUAL_VALUE Then
                If llngFieldValue = pobjUserAlertDetails.Value Then
                    ' Counting the hit and stamping the time before raising the event gives the
                    ' throttle in CheckValues what it reads on the next message.
                    pobjUserAlertDetails.NoOfTimesHit += 1
                    pobjUserAlertDetails.LastHitAt = DateTime.Now
                    ' Value is divided back to display scale for the handler, so 12345 becomes
                    ' 123.45 with a factor of 100, while ValueHit is passed still scaled.
                    RaiseEvent AlertHit(pobjUserAlertDetails.AlertID, pobjUserAlertDetails.PriceType, pobjUserAlertDetails.Type, pobjUserAlertDetails.ValueType, _
                                        (pobjUserAlertDetails.Value / mintMultiplyingFactor), llngFieldValue, mobjUserAlert.Count, pobjUserAlertDetails.NoOfTimesHit, _
                                        pobjUserAlertDetails.LastHitAt, mobjUserAlert.Remarks, mobjUserAlert.ToString, mobjUserAlert.Symbol)

                End If

            ElseIf pobjUserAlertDetails.Type = UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE Then
                If llngFieldValue >= pobjUserAlertDetails.Value Then
                    pobjUserAlertDetails.NoOfTimesHit += 1
                    pobjUserAlertDetails.LastHitAt = DateTime.Now
                    RaiseEvent AlertHit(pobjUserAlertDetails.AlertID, pobjUserAlertDetails.PriceType, pobjUserAlertDetails.Type, pobjUserAlertDetails.ValueType, _
                                       (pobjUserAlertDetails.Value / mintMultiplyingFactor), llngFieldValue, mobjUserAlert.Count, pobjUserAlertDetails.NoOfTimesHit, _
                                       pobjUserAlertDetails.LastHitAt, mobjUserAlert.Remarks, mobjUserAlert.ToString, mobjUserAlert.Symbol)

                End If
            ElseIf pobjUserAlertDetails.Type = UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE Then
                If llngFieldValue <= pobjUserAlertDetails.Value Then
                    pobjUserAlertDetails.NoOfTimesHit += 1
                    pobjUserAlertDetails.LastHitAt = DateTime.Now
                    RaiseEvent AlertHit(pobjUserAlertDetails.AlertID, pobjUserAlertDetails.PriceType, pobjUserAlertDetails.Type, pobjUserAlertDetails.ValueType, _
                                       (pobjUserAlertDetails.Value / mintMultiplyingFactor), llngFieldValue, mobjUserAlert.Count, pobjUserAlertDetails.NoOfTimesHit, _
                                       pobjUserAlertDetails.LastHitAt, mobjUserAlert.Remarks, mobjUserAlert.ToString, mobjUserAlert.Symbol)

                End If
            End If
        Catch ex As Exception
            ' Exceptions are logged and swallowed; if one occurs before the hit is counted, the
            ' detail is not throttled and may be tested again on the next message.
            Logger.WriteLog("Error in Compare Values " & ex.Message)
        End Try
    End Sub

End Class
