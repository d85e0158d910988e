' Rebuilds a net-position message from the in-memory cache gNetPosMap and hands it to RefreshForm
' for display. The "NetPosHeader" entry supplies a header segment and a column segment. Record
' lists come either from every instrument entry or from the single token^exchange^market entry,
' and are walked per client. Each record is filtered by client id, by the Intra/CNC setting in
' scNetPosition.SelectDay and by the B/F, Day and C/F checkboxes, then joined with "~". The
' header's count field is rewritten from the number of kept records and put in front of the joined
' records.
Imports Infrastructure
Imports Constants

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Fetch Data"

    ''' <summary>
    ''' Returns the assembled message, or "" without touching the cache for administrators and for
    ''' the admin menu when gbAllInMemory is off. Any exception is logged and the function ends
    ''' without reaching a Return, so the caller gets Nothing.
    ''' </summary>
    Private Function FetchDataFromMemoryHash(ByVal pstrToken As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal sClientId As String) As String
        If gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse (gblnIsAdminMenu AndAlso Not gbAllInMemory) Then
            Return ""
        End If

        ' Accumulates the kept records, joined with "~" by the branches at the end of each loop
        ' pass.
        Dim strMessage As String = ""
        Try

            ' Counts the records appended to strMessage; the header's count field is later set to
            ' this value plus one.
            Dim intCount As Integer = 0
            Dim strExchMkt As String = "", stKey As String = ""
            Dim strStoredValue As String = ""
            Dim strTableType As String = "NetPosHeader"
            Dim isArrayValid As Boolean = False

            ' These are ordinal string comparisons, not numeric ones, so "", "0" or anything that
            ' sorts before "0" (such as "-5") in any part clears all three parts. That sends the
            ' call down the all-instruments path.
            If pstrToken <= "0" OrElse pstrExchangeId <= "0" OrElse pstrMarketId <= "0" Then
                pstrToken = "" : pstrExchangeId = ""
                pstrMarketId = ""
            End If

            Dim strKeyName As String
            ' The header entry is one string: a leading segment up to the first "~", then the
            ' column segment up to the next "~". For "a|b|c|d|e~COLS~", stKey becomes "a|b|c|d|e~"
            ' and strStoredValue becomes "COLS". If the second "~" is missing, Substring gets -1
            ' and the outer Catch ends the fetch.
            strKeyName = gNetPosMap(strTableType)
            Dim intLastIndexOfKey As Integer = -1
            Dim strUnprocessedRecord As String = ""
            If (Not strKeyName Is Nothing) Then
                intLastIndexOfKey = strKeyName.IndexOf("~")
                stKey = strKeyName.Substring(0, gNetPosMap(strTableType).IndexOf("~", 0) + 1)
                strUnprocessedRecord = strKeyName.Remove(0, stKey.Length)
                intLastIndexOfKey = strUnprocessedRecord.IndexOf("~")
                strStoredValue = strUnprocessedRecord.Substring(0, intLastIndexOfKey)
            End If

            Dim strTemp As String = pstrToken & "|" & pstrExchangeId & "|" & pstrMarketId
            Logger.WriteLog("In ListNetPosition : FetchDataFromMemoryHash : " & strTemp)
            ' Only two paths exist. If some parts are blank and others are not, neither branch
            ' runs, and only the rebuilt header is sent.
            If pstrToken = "" AndAlso pstrExchangeId = "" AndAlso pstrMarketId = "" Then
                isArrayValid = True
                ' Each gNetPosMap value other than "Total" and the header is a Hashtable keyed by
                ' client id, with a List(Of String) of records as its value.
                For Each de As DictionaryEntry In gNetPosMap
                    Dim strVal As String = de.Key
                    If strVal = "Total" OrElse strVal = strTableType Then
                        Continue For
                    End If

                    Dim ht As Hashtable = de.Value
                    For Each dc As DictionaryEntry In ht
                        Dim strClientId As String = dc.Key
                        ' A client is skipped only when both the requested id and the stored id
                        ' are non-blank and differ ignoring case. A blank on either side matches
                        ' every client.
                        If (sClientId.Trim() <> "" AndAlso strClientId.Trim() <> "") AndAlso sClientId.ToUpper() <> strClientId.ToUpper() Then
                            Continue For
                        End If
                        Dim lstArray As List(Of String) = dc.Value

                        If lstArray.Count > 0 Then
                            For lstArrayItr As Integer = 0 To lstArray.Count - 1
                                Dim ssRecord As String = lstArray(lstArrayItr)
                                ' The column segment goes in front of the record so that
                                ' getFieldByName can resolve names such as "B/F Qty" on the
                                ' record.
                                Dim str As String = strStoredValue & "~" & ssRecord
                                Dim lstHelper As New RecordSplitter.RecordHelper(str)

                                Dim ssIntra As String = lstHelper.getFieldByName(1, "Intra/CNC", 0)

                                ' SelectDay "Y" keeps only CNC rows and "N" keeps only INTRA rows.
                                ' When either SelectDay or the row's Intra/CNC field is blank, the
                                ' row is kept.
                                If ssIntra <> "" AndAlso scNetPosition.SelectDay <> "" Then
                                    If scNetPosition.SelectDay = "Y" AndAlso ssIntra.ToUpper <> "CNC" Then
                                        Continue For
                                    End If
                                    If scNetPosition.SelectDay = "N" AndAlso ssIntra.ToUpper <> "INTRA" Then
                                        Continue For
                                    End If
                                End If

                                ' Each quantity stays 0 unless its field is present and numeric,
                                ' so a missing or non-numeric field counts as zero in the filters
                                ' below.
                                Dim nStBFQty As Integer = 0
                                If lstHelper.getFieldByName(1, "B/F Qty", 0) IsNot Nothing AndAlso IsNumeric(lstHelper.getFieldByName(1, "B/F Qty", 0)) Then
                                    nStBFQty = lstHelper.getFieldByName(1, "B/F Qty", 0)

                                End If

                                Dim nStCFQty As Integer = 0
                                If lstHelper.getFieldByName(1, "C/F Qty", 0) IsNot Nothing AndAlso IsNumeric(lstHelper.getFieldByName(1, "C/F Qty", 0)) Then
                                    nStCFQty = lstHelper.getFieldByName(1, "C/F Qty", 0)

                                End If
                                Dim nStBQty As Integer = 0
                                If lstHelper.getFieldByName(1, "B. Qty", 0) IsNot Nothing AndAlso IsNumeric(lstHelper.getFieldByName(1, "B. Qty", 0)) Then
                                    nStBQty = lstHelper.getFieldByName(1, "B. Qty", 0)
                                End If
                                Dim nStSQty As Integer = 0
                                If lstHelper.getFieldByName(1, "S. Qty.", 0) IsNot Nothing AndAlso IsNumeric(lstHelper.getFieldByName(1, "S. Qty.", 0)) Then
                                    nStSQty = lstHelper.getFieldByName(1, "S. Qty.", 0)
                                End If

                                ' With no box checked, every row passes. With all three checked,
                                ' the empty first branch also passes every row. The Day test needs
                                ' a buy or sell quantity above zero. The B/F and C/F tests need a
                                ' nonzero value, so a negative quantity still counts. For example,
                                ' B/F = -50 with only B/F checked keeps the row.
                                If (chkBroughtForward.Checked OrElse chkDaysPosition.Checked OrElse chkCarryForward.Checked) Then

                                    If chkBroughtForward.Checked AndAlso chkDaysPosition.Checked AndAlso chkCarryForward.Checked Then

                                    ElseIf chkDaysPosition.Checked AndAlso chkCarryForward.Checked Then


                                        ' Day plus C/F: a row with B=0, S=0 and C/F=-10 is kept
                                        ' because of its carry-forward quantity.
                                        If nStBQty <= 0 AndAlso nStSQty <= 0 AndAlso nStCFQty = 0 Then
                                            Continue For
                                        End If

                                    ElseIf chkBroughtForward.Checked AndAlso chkCarryForward.Checked Then

                                        ' In this combination a row stays when B/F or C/F is
                                        ' nonzero, the same test as checking B/F or C/F alone.
                                        If nStBFQty = 0 AndAlso nStCFQty = 0 Then
                                            Continue For
                                        End If

                                    ElseIf chkBroughtForward.Checked AndAlso chkDaysPosition.Checked Then


                                        ' B/F plus Day: a row is kept when it has day trades or a
                                        ' nonzero brought-forward quantity.
                                        If nStBQty <= 0 AndAlso nStSQty <= 0 AndAlso nStBFQty = 0 Then
                                            Continue For
                                        End If

                                    ElseIf chkDaysPosition.Checked Then


                                        If nStBQty <= 0 AndAlso nStSQty <= 0 Then
                                            Continue For
                                        End If

                                    ElseIf chkBroughtForward.Checked Then

                                        If nStBFQty = 0 Then
                                            Continue For
                                        End If

                                    ElseIf chkCarryForward.Checked Then


                                        If nStCFQty = 0 Then
                                            Continue For
                                        End If
                                    End If
                                End If

                                ' Records are joined so that each one after the first is preceded
                                ' by a single "~". Replace strips every "~" in a record, not only
                                ' a trailing one. Taking Substring of an empty record throws, and
                                ' the outer Catch then drops the whole fetch.
                                If ssRecord.Substring(0, 1) <> "~" AndAlso intCount <> 0 Then
                                    If ssRecord.Substring(ssRecord.Length - 1, 1) = "~" Then
                                        ssRecord = ssRecord.Replace("~", "")
                                    End If
                                    strMessage &= "~"
                                    strMessage &= ssRecord
                                ElseIf ssRecord.Substring(0, 1) = "~" AndAlso intCount = 0 Then
                                    strMessage = ssRecord.Replace("~", "")
                                Else
                                    Dim s1 As String = ssRecord
                                    If s1.Substring(s1.Length - 1, 1) = "~" Then
                                        s1 = s1.Replace("~", "")
                                        strMessage &= "~"
                                    End If
                                    strMessage &= s1
                                End If
                                intCount = intCount + 1
                                ' Ending the loop on the last index leaves the same result as
                                ' letting the For finish.
                                If lstArrayItr = lstArray.Count - 1 Then
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                Next
            ElseIf pstrToken <> "" AndAlso pstrExchangeId <> "" AndAlso pstrMarketId <> "" Then
                ' This key format must match how gNetPosMap entries are stored for single
                ' instruments. If no entry matches, only the header is sent.
                strExchMkt = pstrToken & "^" & pstrExchangeId & "^" & pstrMarketId
                If (gNetPosMap.ContainsKey(strExchMkt)) Then
                    Dim ht As Hashtable = gNetPosMap(strExchMkt)
                    ' The filtering and joining below are the same as in the all-instruments loop.
                    ' A change to either loop must be made to both to keep the two paths
                    ' consistent.
                    For Each dc As DictionaryEntry In ht
                        Dim strClientId As String = dc.Key
                        If (sClientId.Trim() <> "" AndAlso strClientId.Trim() <> "") AndAlso sClientId.ToUpper() <> strClientId.ToUpper() Then
                            Continue For
                        End If
                        Dim lstArray As List(Of String) = dc.Value
                        If lstArray.Count > 0 Then
                            For lstArrayItr As Integer = 0 To lstArray.Count - 1
                                Dim ssRecord As String = lstArray(lstArrayItr)
                                Dim str As String = strStoredValue & "~" & ssRecord
                                Dim lstHelper As New RecordSplitter.RecordHelper(str)

                                Dim ssIntra As String = lstHelper.getFieldByName(1, "Intra/CNC", 0)

                                If ssIntra <> "" AndAlso scNetPosition.SelectDay <> "" Then
                                    If scNetPosition.SelectDay = "Y" AndAlso ssIntra.ToUpper <> "CNC" Then
                                        Continue For
                                    End If
                                    If scNetPosition.SelectDay = "N" AndAlso ssIntra.ToUpper <> "INTRA" Then
                                        Continue For
                                    End If
                                End If

                                Dim nStBFQty As Integer = 0
                                If lstHelper.getFieldByName(1, "B/F Qty", 0) IsNot Nothing AndAlso IsNumeric(lstHelper.getFieldByName(1, "B/F Qty", 0)) Then
                                    nStBFQty = lstHelper.getFieldByName(1, "B/F Qty", 0)

                                End If

                                Dim nStCFQty As Integer = 0
                                If lstHelper.getFieldByName(1, "C/F Qty", 0) IsNot Nothing AndAlso IsNumeric(lstHelper.getFieldByName(1, "C/F Qty", 0)) Then
                                    nStCFQty = lstHelper.getFieldByName(1, "C/F Qty", 0)

                                End If
                                Dim nStBQty As Integer = 0
                                If lstHelper.getFieldByName(1, "B. Qty", 0) IsNot Nothing AndAlso IsNumeric(lstHelper.getFieldByName(1, "B. Qty", 0)) Then
                                    nStBQty = lstHelper.getFieldByName(1, "B. Qty", 0)
                                End If
                                Dim nStSQty As Integer = 0
                                If lstHelper.getFieldByName(1, "S. Qty.", 0) IsNot Nothing AndAlso IsNumeric(lstHelper.getFieldByName(1, "S. Qty.", 0)) Then
                                    nStSQty = lstHelper.getFieldByName(1, "S. Qty.", 0)
                                End If

                                ' Checkbox filter, same rules as the all-instruments loop: Day
                                ' needs B or S quantity above zero, and B/F and C/F need a nonzero
                                ' value.
                                If (chkBroughtForward.Checked OrElse chkDaysPosition.Checked OrElse chkCarryForward.Checked) Then

                                    If chkBroughtForward.Checked AndAlso chkDaysPosition.Checked AndAlso chkCarryForward.Checked Then

                                    ElseIf chkDaysPosition.Checked AndAlso chkCarryForward.Checked Then


                                        If nStBQty <= 0 AndAlso nStSQty <= 0 AndAlso nStCFQty = 0 Then
                                            Continue For
                                        End If

                                    ElseIf chkBroughtForward.Checked AndAlso chkCarryForward.Checked Then

                                        If nStBFQty = 0 AndAlso nStCFQty = 0 Then
                                            Continue For
                                        End If

                                    ElseIf chkBroughtForward.Checked AndAlso chkDaysPosition.Checked Then


                                        If nStBQty <= 0 AndAlso nStSQty <= 0 AndAlso nStBFQty = 0 Then
                                            Continue For
                                        End If

                                    ElseIf chkDaysPosition.Checked Then


                                        If nStBQty <= 0 AndAlso nStSQty <= 0 Then
                                            Continue For
                                        End If

                                    ElseIf chkBroughtForward.Checked Then

                                        If nStBFQty = 0 Then
                                            Continue For
                                        End If

                                    ElseIf chkCarryForward.Checked Then


                                        If nStCFQty = 0 Then
                                            Continue For
                                        End If
                                    End If
                                End If

                                ' Joins the kept record with a single leading "~", as in the
                                ' all-instruments loop.
                                If ssRecord.Substring(0, 1) <> "~" AndAlso intCount <> 0 Then
                                    If ssRecord.Substring(ssRecord.Length - 1, 1) = "~" Then
                                        ssRecord = ssRecord.Replace("~", "")
                                    End If
                                    strMessage &= "~"
                                    strMessage &= ssRecord
                                ElseIf ssRecord.Substring(0, 1) = "~" AndAlso intCount = 0 Then
                                    strMessage = ssRecord.Replace("~", "")
                                Else
                                    Dim s1 As String = ssRecord
                                    If s1.Substring(s1.Length - 1, 1) = "~" Then
                                        s1 = s1.Replace("~", "")
                                        strMessage &= "~"
                                    End If
                                    strMessage &= s1
                                End If
                                intCount = intCount + 1
                                If lstArrayItr = lstArray.Count - 1 Then
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If
            End If


            ' The header is read again here, because strStoredValue was reused above only for the
            ' column segment.
            strStoredValue = gNetPosMap(strTableType)
            Dim intLastComma As Integer = -1
            If Not strStoredValue Is Nothing Then
                intLastComma = strStoredValue.IndexOf("~")
                stKey = strStoredValue.Substring(0, gNetPosMap(strTableType).IndexOf("~", 0) + 1)
                strUnprocessedRecord = strStoredValue.Remove(0, stKey.Length)
                ' Only the first five "|" fields of the leading segment are rebuilt, so any extra
                ' fields are dropped. Field 2 becomes the record count plus one and field 4
                ' becomes -1. For "a|b|c|d|e~" with two kept records, this gives "a|b|3|d|-1".
                Dim oHelper As New RecordSplitter.RecordHelper(stKey)
                oHelper.setField(0, 2, CStr(intCount + 1))
                oHelper.setField(0, 4, CStr(-1))
                Dim sServerTime As String = ""
                sServerTime = oHelper.getField(0, 0) & "|" & oHelper.getField(0, 1) & "|" & oHelper.getField(0, 2) & "|" & oHelper.getField(0, 3) & "|" & oHelper.getField(0, 4)

                strUnprocessedRecord = sServerTime & "~" & strUnprocessedRecord

                ' This avoids a doubled separator when the column segment already ends in "~". For
                ' example, "COLS~" and "~X|1~Y|2" join as "COLS~X|1~Y|2".
                If strMessage.Trim() <> "" Then
                    If strUnprocessedRecord.Substring(strUnprocessedRecord.Length - 1, 1) = "~" AndAlso strMessage.Substring(0, 1) = "~" Then
                        strMessage = strMessage.Substring(1, strMessage.Length - 1)
                    End If
                End If
                ' Continuing the example, the result is "a|b|3|d|-1~COLS~X|1~Y|2", and the next
                ' line adds the trailing "~".
                strMessage = strUnprocessedRecord & strMessage
                ' strMessage is never empty here, because the rebuilt header is always in front.
                ' The message always ends in "~" when a header exists.
                If strMessage.Substring(strMessage.Length - 1, 1) <> "~" Then strMessage = strMessage & "~"
            End If

            Logger.WriteLog("B4 RefreshForm ListNetPosition : FetchDataFromMemoryHash :  count  " & intCount.ToString())


            ' When a header entry exists, this test is always true, so RefreshForm runs even when
            ' no record survived the filters. Without a header entry it runs only when at least
            ' one record was kept.
            If (strMessage.Trim() <> "") Then
                RefreshForm(strMessage, "InMemory")
            Else
                Logger.WriteLog("Else ListNetPosition  : FetchDataFromMemoryHash ")
            End If
            Logger.WriteLog("Return ListNetPosition : FetchDataFromMemoryHash  ")
            Return strMessage
        Catch ex As Exception
            Logger.WriteLog("Error in ListNetPosition : FetchDataFromMemoryHash : " & ex.Message)
        End Try

    End Function


#End Region


End Class
