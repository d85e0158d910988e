' Works on the net-position list form: it trims the average-price columns of rows already shown in
' ctlInheritedList, turns one net-position record into a pipe-delimited display row, and decides
' whether a record passes the user's filter and day selection. Each record method reads fields
' from row 0 of a RecordSplitter.RecordHelper by fixed position. getDataString lays those fields
' out in the order of the list's current column headers, using a shared header-to-field Hashtable
' that PopulateNetPosColMap builds on first use. checkForFilter reads mstrFilterParam slots 0 to 6
' and scNetPosition.SelectDay, and overwrites the form members mlngBuyQty, mlngSellQty and
' mSDvalue as it goes. AdjustAvgPrcDecimal calls TruncateNumber for each numeric price cell and
' writes the result back into the list.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports GUI.GUI
Imports GUI
Imports Utilities.Utilities
Imports Infrastructure
Imports Infrastructure.Interfaces
Imports Constants.General
Imports System.Text
Imports FasTradeListview

Partial Public Class frmListNetPosition
    Inherits cmpForm : Implements IBaseForm

    ''' <summary>
    ''' Walks every row of ctlInheritedList and rewrites each present average-price column (C/F,
    ''' B/F, buy, sell and day) to a fixed number of decimals by truncation. The number of decimals
    ''' depends on the row's market cell. Returns True after a full pass.
    ''' </summary>
    Public Function AdjustAvgPrcDecimal() As Boolean
        Dim lstrCFAvgPrc As String = "0.0"
        Dim lstrBFAvgPrc As String = "0.0"
        Dim lstrBAvPr As String = "0.0"
        Dim lstrSAvPr As String = "0.0"
        Dim lstrTDYAvPr As String = "0.0"

        Dim lstrMkt As String = "0"
        Dim lintMktValue As Integer = 0
        ' Starts at the global glnAvgPrcDec and is then chosen again for each row below.
        Dim lintAvgPrcDecimal As Integer = glnAvgPrcDec

        Dim lobjLTPValue As Object
        Dim lstrval As String
        Try
            For intIndex = 0 To ctlInheritedList.GetItemCount - 1
                lobjLTPValue = ctlInheritedList.GetModelObject(intIndex)
                'for market check
                lstrMkt = ctlInheritedList.GetValueOfObjectAt(lobjLTPValue, lintMktColIndx)
                If IsNumeric(lstrMkt) Then
                    lintMktValue = CType(lstrMkt, Integer)
                End If

                ' Currency-market rows keep 4 decimals and every other market uses glnAvgPrcDec.
                ' For example, with glnAvgPrcDec = 2, a currency price of 1.234567 becomes
                ' "1.2345" and an equity price of 1.234567 becomes "1.23".
                If (lintMktValue = MKT_CURRENCY_VALUE) Then
                    lintAvgPrcDecimal = 4
                Else
                    lintAvgPrcDecimal = glnAvgPrcDec
                End If

                ' A column index of -999 marks a column that is not in the current list layout, so
                ' that column is skipped for every row.
                If lintCFAPRColIndx <> -999 Then
                    lstrCFAvgPrc = ctlInheritedList.GetValueOfObjectAt(lobjLTPValue, lintCFAPRColIndx).Trim
                    ' Blank or non-numeric cells are left untouched, so only values that
                    ' TruncateNumber can convert are rewritten.
                    If IsNumeric(lstrCFAvgPrc) Then
                        lstrval = TruncateNumber(lstrCFAvgPrc, lintAvgPrcDecimal)
                        ' Writes the truncated text back into the same row and column.
                        ctlInheritedList.SetModifiedValueToRecord(lstrval, intIndex, lintCFAPRColIndx, False, True)
                    End If
                End If

                If lintBFAPRColIndx <> -999 Then
                    lstrBFAvgPrc = ctlInheritedList.GetValueOfObjectAt(lobjLTPValue, lintBFAPRColIndx).Trim
                    If IsNumeric(lstrBFAvgPrc) Then
                        lstrval = TruncateNumber(lstrBFAvgPrc, lintAvgPrcDecimal)
                        ctlInheritedList.SetModifiedValueToRecord(lstrval, intIndex, lintBFAPRColIndx, False, True)
                    End If
                End If

                If lintBAprColIndx <> -999 Then
                    lstrBAvPr = ctlInheritedList.GetValueOfObjectAt(lobjLTPValue, lintBAprColIndx).Trim
                    If IsNumeric(lstrBAvPr) Then
                        lstrval = TruncateNumber(lstrBAvPr, lintAvgPrcDecimal)
                        ctlInheritedList.SetModifiedValueToRecord(lstrval, intIndex, lintBAprColIndx, False, True)
                    End If
                End If

                If lintSAprColIndx <> -999 Then
                    lstrSAvPr = ctlInheritedList.GetValueOfObjectAt(lobjLTPValue, lintSAprColIndx).Trim
                    If IsNumeric(lstrSAvPr) Then
                        lstrval = TruncateNumber(lstrSAvPr, lintAvgPrcDecimal)
                        ctlInheritedList.SetModifiedValueToRecord(lstrval, intIndex, lintSAprColIndx, False, True)
                    End If
                End If

                If lintTDYAvPrcColIndx <> -999 Then
                    lstrTDYAvPr = ctlInheritedList.GetValueOfObjectAt(lobjLTPValue, lintTDYAvPrcColIndx).Trim
                    If IsNumeric(lstrTDYAvPr) Then
                        lstrval = TruncateNumber(lstrTDYAvPr, lintAvgPrcDecimal)
                        ctlInheritedList.SetModifiedValueToRecord(lstrval, intIndex, lintTDYAvPrcColIndx, False, True)
                    End If
                End If

            Next
            Return True
        Catch ex As Exception
            ' The catch has no Return, so after logging the function ends and yields the Boolean
            ' default, False.
            Logger.WriteLog("Error in frmListNetPosition AdjustAvgPrcDecimal " & ex.Message)
            Logger.WriteLog("Error in frmListNetPosition AdjustAvgPrcDecimal " & ex.StackTrace)

        End Try

    End Function
    ''' <summary>
    ''' Cuts a number to decimalPosition fractional digits without rounding and pads with zeros when
    ''' there are fewer digits. Callers pass strings, which Option Strict Off converts to Double on
    ''' the way in.
    ''' </summary>
    Public Function TruncateNumber(ByVal Value As Double, ByVal decimalPosition As Integer) As String
        Try
            ' Zero gets its own path. With decimalPosition = 3 the loop builds "0.000".
            If Value = 0.0 Then
                Dim scratch As String = "0."
                For ctr As Integer = 1 To decimalPosition Step 1
                    scratch &= "0"
                Next
                Return scratch
            End If
            Dim s As String
            Dim idx As Integer = -1
            idx = Value.ToString.IndexOf(".")
            ' Whole numbers have no "." in their text, so the fraction starts as the single digit
            ' "0" and is then padded.
            s = "0"
            If idx >= 0 Then
                s = Value.ToString.Substring(idx + 1, Value.ToString.Length - idx - 1)
            End If
            ' Padding example: 5 with decimalPosition 4 gives s = "0", padded to "0000", and the
            ' result is "5.0000".
            If s.Length < decimalPosition Then
                Dim intpadding = decimalPosition - s.Length

                For i As Integer = 1 To intpadding Step 1
                    s &= "0"

                Next

            Else
                ' Truncation, not rounding: 1.999 with decimalPosition 2 keeps "99" and returns
                ' "1.99".
                s = s.Substring(0, decimalPosition)
            End If
            Dim val As Double = 0.0
            If idx >= 0 Then
                ' The integer part is the text before the ".", parsed back into a Double, so
                ' 12.3456 gives val = 12.
                val = CType(Value.ToString.Substring(0, idx), Double)
            Else
                val = Value
            End If
            idx = val.ToString.IndexOf(".")
            Dim retString As String = ""
            If (idx = -1) Then
                ' Joins the integer and fraction parts, for example 12 & "." & "34" gives "12.34".
                retString = val & "." & s
            End If
            Return retString
        Catch ex As Exception
            ' On any exception the error is logged and the empty string is returned.
            Logger.WriteLog("Error in TruncateNumber " & ex.Message)
            Logger.WriteLog("Error in TruncateNumber " & ex.StackTrace)

        End Try
        Return ""


    End Function

    ''' <summary>
    ''' Builds one display row for a net-position record. It writes a fixed prefix, then one
    ''' "|"-separated cell for each current list column, taken from the record field that the shared
    ''' map assigns to that header.
    ''' </summary>
    Private Function getDataString(ByVal pobjRecHelper As RecordSplitter.RecordHelper) As String
        Try
            Dim intIndex As Int16
            Dim intLocation As Int32
            ' The shared map is filled on the first call only, and later calls reuse it.
            If mobjNetPosLocationMap Is Nothing Then
                PopulateNetPosColMap()
            End If
            ' Headers are read again on every call, so the cell order always follows the list's
            ' present column order.
            mobjNetPosColHeaders = ctlInheritedList.GetColumnHeaders
            Dim strMsg As New Text.StringBuilder()
            ' The prefix is "0||1|", then the header count, then "~ ~ ~ ~ ~". The first cell
            ' follows that last "~" with no separator in between.
            strMsg.Append("0||1|")
            strMsg.Append(mobjNetPosColHeaders.Length)
            strMsg.Append("~ ~ ~ ~ ~")
            ' The exchange id is taken from field 0. If that field is not numeric, the conversion
            ' throws and the method returns "".
            Dim lintExchId As Int32 = CType(pobjRecHelper.getField(0, 0), Int32)
            For intIndex = 0 To mobjNetPosColHeaders.Length - 1
                ' A header missing from the map gives Nothing, which converts to 0, so that column
                ' gets an empty cell.
                intLocation = CType(mobjNetPosLocationMap.Item(UCase(mobjNetPosColHeaders(intIndex)).Trim), Int32)

                ' -1 columns always show "0". -99 columns are built below from several fields, and
                ' a -99 header with no branch here, such as LT REPO RATE, is left empty.
                If intLocation = -1 Then
                    strMsg.Append("0")
                ElseIf intLocation = -99 Then
                    ' In interop mode, for exchange 92 with aggregate mode 3, the identifier uses
                    ' field 68, and an exchange field of "9" is replaced by EX_ZALVITRO_VALUE. The
                    ' three combinations in the ElseIf leave the cell empty. Otherwise the cell is
                    ' fields 7, 3 and 6 joined by "^".
                    If (UCase(mobjNetPosColHeaders(intIndex)).Trim = "CMP IDENTIFIER") Then
                        If (gblnIsInterOp = True AndAlso lintExchId = 92 AndAlso mintAggregateData = 3) Then
                            Dim lstrZalvitroSec As String
                            lstrZalvitroSec = pobjRecHelper.getField(0, 3)
                            lstrZalvitroSec = lstrZalvitroSec.Trim()
                            If lstrZalvitroSec = "9" Then
                                strMsg.Append(pobjRecHelper.getField(0, 68) & "^" & Constants.General.EX_ZALVITRO_VALUE & "^" & pobjRecHelper.getField(0, 6))
                            Else
                                strMsg.Append(pobjRecHelper.getField(0, 68) & "^" & pobjRecHelper.getField(0, 3) & "^" & pobjRecHelper.getField(0, 6))
                            End If

                        ElseIf ((gblnIsInterOp = True AndAlso lintExchId = 92 AndAlso mintAggregateData = 0) OrElse (gblnIsInterOp = True AndAlso lintExchId = 82 AndAlso mintAggregateData = 3) OrElse (gblnIsInterOp = False AndAlso lintExchId = 92)) Then
                        Else
                            strMsg.Append(pobjRecHelper.getField(0, 7) & "^" & pobjRecHelper.getField(0, 3) & "^" & pobjRecHelper.getField(0, 6))
                        End If
                    ElseIf (UCase(mobjNetPosColHeaders(intIndex)).Trim = "CMPNSEIDENTIFIER") Then
                        ' Filled only for interop exchange 92 with aggregate mode 3, as BSE token
                        ' field 69, EX_NSE_VALUE and market field 6 joined by "^". Otherwise the
                        ' cell is empty.
                        If (gblnIsInterOp = True AndAlso lintExchId = 92 AndAlso mintAggregateData = 3) Then
                            strMsg.Append(pobjRecHelper.getField(0, 69) & "^" & Constants.General.EX_NSE_VALUE & "^" & pobjRecHelper.getField(0, 6))
                        End If
                    ElseIf (UCase(mobjNetPosColHeaders(intIndex)).Trim = "UNIQUE IDENTIFIER") Then
                        If (gblnIsInterOp = True AndAlso lintExchId = 92 AndAlso mintAggregateData = 3) Then
                            ' The unique identifier joins fields 7, 3 and 6, the segment id looked
                            ' up from field 47, and fields 4, 25 and 58, all with "^".
                            strMsg.Append(pobjRecHelper.getField(0, 7) & "^" & pobjRecHelper.getField(0, 3) & "^" & pobjRecHelper.getField(0, 6) & "^" & gobjUtilityEMS.GetSegmentId(pobjRecHelper.getField(0, 47)) & "^" & pobjRecHelper.getField(0, 4) & "^" & pobjRecHelper.getField(0, 25) & "^" & pobjRecHelper.getField(0, 58))
                        Else
                            strMsg.Append(pobjRecHelper.getField(0, 7) & "^" & pobjRecHelper.getField(0, 3) & "^" & pobjRecHelper.getField(0, 6) & "^" & gobjUtilityEMS.GetSegmentId(pobjRecHelper.getField(0, 47)) & "^" & pobjRecHelper.getField(0, 4) & "^" & pobjRecHelper.getField(0, 25) & "^" & pobjRecHelper.getField(0, 58))
                        End If
                    ElseIf (UCase(mobjNetPosColHeaders(intIndex)).Trim = "DEALER ID") Then
                        ' Dealer id comes straight from field 58.
                        strMsg.Append(pobjRecHelper.getField(0, 58))
                    End If
                ElseIf intLocation <> 0 Then
                    ' A positive location is a direct field index into row 0 of the record.
                    strMsg.Append(pobjRecHelper.getField(0, intLocation))
                End If
                strMsg.Append("|")
            Next
            If mobjNetPosColHeaders.Length > 0 Then
                ' Removes the "|" after the last cell. For headers CLIENT and CMP the row ends "~
                ' ~ ~ ~ ~" + field 5 + "|0".
                strMsg.Remove(strMsg.Length - 1, 1)
            End If
            Return strMsg.ToString

        Catch ex As Exception

        End Try
        ' Exceptions are swallowed, and the caller receives an empty string.
        Return ""
    End Function

    ''' <summary>
    ''' Returns True only if the record passes every filter that is set. The filters are exchange,
    ''' client, security, expiry, strike, segment and market, followed by the day selection.
    ''' </summary>
    Private Function checkForFilter(ByRef pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean

        ' Starts as a match and is only ever set to False, so one failing filter cannot be undone
        ' by a later one.
        Dim lblnMatchFound As Boolean = True
        Dim lstrSecurity As String = ""
        Dim lstrMarket As String = ""
        Dim lstrToken As String = ""
        Dim lstrCheckAllMkts As String
        Try

            'If the filtered value is blank ignore the filter , else validate the filter with the item value
            'Exchange

            lstrSecurity = pobjRecordHelper.getField(0, 3).Trim
            ' Field 3 is the exchange code, field 6 the market code and field 7 the token.
            lstrMarket = pobjRecordHelper.getField(0, 6).Trim
            lstrToken = pobjRecordHelper.getField(0, 7).Trim

            ' A blank filter or "ALL" is ignored. Otherwise the exchange name derived from field 3
            ' must equal the filter, ignoring case.
            If Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL" AndAlso gobjUtilityEMS.GetExchangeString(lstrSecurity).Trim.ToUpper <> mstrFilterParam(0).Trim.ToUpper Then
                ' In interop mode a record whose exchange is EX_ALL_VALUE passes whatever exchange
                ' filter is set.
                If gblnIsInterOp AndAlso lstrSecurity = EX_ALL_VALUE Then
                Else
                    lblnMatchFound = False
                End If
            End If

            ' The client filter passes when field 5 equals the filter or the record's client is
            ' "OWN".
            If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 AndAlso pobjRecordHelper.getField(0, 5).Trim.ToUpper() <> mstrFilterParam(1).Trim.ToUpper() AndAlso pobjRecordHelper.getField(0, 5).Trim.ToUpper() <> "OWN" Then
                lblnMatchFound = False
            End If

            'Security
            If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 Then
                If lstrMarket = MKT_COMMODITIES_VALUE Then
                    If pobjRecordHelper.getField(0, 56).Trim.ToUpper <> mstrFilterParam(2).Trim.ToUpper Then　　'MCX Commodity contracts do not have Inst Name fields hence Contract Name is verified.
                        lblnMatchFound = False
                    End If
                Else
                    'If contract code contains Security names, display them.
                    If pobjRecordHelper.getField(0, 49).Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1 Then
                        ' This is a case-insensitive substring test, so filter "ABC" keeps a field
                        ' 49 value of "XABCY".
                        lblnMatchFound = False
                    End If
                End If
            End If
            'Expiry date filter
            If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 AndAlso pobjRecordHelper.getField(0, 51).Trim.ToUpper <> mstrFilterParam(3).Trim.ToUpper Then
                ' Expiry must match field 51 as text, ignoring case, so a different date format
                ' fails.
                lblnMatchFound = False
            End If
            'Strike Price filter
            If Not mstrFilterParam(4) Is Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 AndAlso IsNumeric(mstrFilterParam(4)) Then
                'The length check on the strike price ignores the blank lines appending in net position.
                If pobjRecordHelper.getField(0, 52).Trim.Length > 0 AndAlso IsNumeric(pobjRecordHelper.getField(0, 52)) AndAlso CType(pobjRecordHelper.getField(0, 52), Double) > 0 Then
                    ' The strike filter applies only to records with a positive numeric strike.
                    ' The values are compared as Decimal, so filter "100" matches "100.00".
                    If CDec(pobjRecordHelper.getField(0, 52).Trim.ToUpper) <> CDec(mstrFilterParam(4).Trim.ToUpper) Then

                        lblnMatchFound = False
                    End If
                End If
            End If
            'Segment filter -----------------------------------------------------------------------
            If Not mstrFilterParam(5) Is Nothing AndAlso mstrFilterParam(5).Trim.Length > 0 AndAlso UCase(mstrFilterParam(5)) <> "ALL" Then
                ' Segment passes when the segment name from field 8 begins with the filter, so a
                ' short filter matches every segment sharing that prefix.
                If gobjUtilityEMS.GetSegmentString(pobjRecordHelper.getField(0, 8).Trim).ToUpper.StartsWith(mstrFilterParam(5).Trim.ToUpper) Then
                Else
                    lblnMatchFound = False
                End If
            End If
            'Market
            If Not mstrFilterParam(6) Is Nothing AndAlso mstrFilterParam(6).Trim.Length > 0 AndAlso UCase(mstrFilterParam(6)) <> "ALL" AndAlso gobjUtilityEMS.GetMarketString(lstrMarket).ToUpper <> mstrFilterParam(6).Trim.ToUpper Then
                ' Market must match the market name of field 6 exactly, ignoring case.
                lblnMatchFound = False
            End If


            Try
                ' For equity and EGR markets the day selection is judged from quantities. Other
                ' markets use the segment code in field 8.
                If MKT_EQUITY_VALUE = lstrMarket OrElse MKT_EGR_VALUE = lstrMarket Then
                    mlngBuyQty = pobjRecordHelper.getField(0, 17)
                    mlngSellQty = pobjRecordHelper.getField(0, 19)
                    lstrCheckAllMkts = ""
                    ' The flag becomes "N" when either field 17 or field 19 holds a positive
                    ' quantity.
                    If Not (mlngBuyQty <= 0 And mlngSellQty <= 0) Then
                        lstrCheckAllMkts = "N"
                    End If

                    ' The record is rejected only when SelectDay and the flag are both non-blank
                    ' and differ. For example, SelectDay "Y" with field 17 = 100 gives flag "N"
                    ' and drops the record.
                    If Not (UCase(Me.scNetPosition.SelectDay) = "" OrElse lstrCheckAllMkts = "" OrElse UCase(Me.scNetPosition.SelectDay) = lstrCheckAllMkts) Then
                        lblnMatchFound = False
                    End If
                    If lblnMatchFound = True Then 'Added because getSDBSQtyNAmnt hits the DB even when the earlier filters are not satisfied.
                        lstrCheckAllMkts = ""
                        ' The start-of-day lookup takes its arguments from form members, not from
                        ' this record's fields.
                        mSDvalue = ZALRORO.StartOfDayPositions.getSDBSQtyNAmnt(mstruserID, mintExchId, mintMktId, mstrTokenVal, mstrAdminUSID, "Y")
                        mlngBuyQty = pobjRecordHelper.getField(0, 21)
                        mlngSellQty = pobjRecordHelper.getField(0, 23)
                        ' The flag becomes "Y" when fields 21 or 23, or the start-of-day buy or
                        ' sell quantity, are positive. SelectDay "N" then rejects the record.
                        If Not (mlngBuyQty <= 0 AndAlso mlngSellQty <= 0) OrElse (mSDvalue.SDBuyQuantity > 0 OrElse mSDvalue.SDSellQuantity > 0) Then
                            lstrCheckAllMkts = "Y"
                        End If

                        If Not (UCase(Me.scNetPosition.SelectDay) = "" OrElse lstrCheckAllMkts = "" OrElse UCase(Me.scNetPosition.SelectDay) = lstrCheckAllMkts) Then
                            lblnMatchFound = False
                        End If
                    End If
                Else
                    ' Segment codes 10 to 14 are dropped for SelectDay "N", and codes 2 to 6 for
                    ' "Y". Any other code passes. A non-numeric field 8 throws into the inner
                    ' catch, which keeps the result reached so far.
                    Select Case CInt(pobjRecordHelper.getField(0, 8))
                        Case 10, 11, 12, 13, 14
                            If UCase(Me.scNetPosition.SelectDay) = "N" Then
                                lblnMatchFound = False
                            End If
                        Case 2, 3, 4, 5, 6
                            If UCase(Me.scNetPosition.SelectDay) = "Y" Then
                                lblnMatchFound = False
                            End If
                    End Select
                End If
            Catch ex As Exception
            End Try

            Return lblnMatchFound
        Catch ex As Exception

        End Try
        Return lblnMatchFound
    End Function
    ''' <summary>
    ''' Fills the shared map from upper-case column header to record field index. A positive value
    ''' is a field position, -1 shows a constant "0", and -99 marks a cell that getDataString
    ''' assembles itself.
    ''' </summary>
    Public Shared Sub PopulateNetPosColMap()
        Try
            ' Replaces any earlier map on every call, and all form instances share it.
            mobjNetPosLocationMap = New Hashtable
            ' Keys must be upper-case and trimmed, because getDataString looks up
            ' UCase(header).Trim. A new column needs an entry here or its cells stay empty.
            mobjNetPosLocationMap.Add("CLIENT", 5)
            mobjNetPosLocationMap.Add("EXCHANGE", 9)
            mobjNetPosLocationMap.Add("SEGMENT", 47)
            mobjNetPosLocationMap.Add("INST NAME", 48)
            mobjNetPosLocationMap.Add("SYMBOL", 49)
            mobjNetPosLocationMap.Add("SER", 50)
            mobjNetPosLocationMap.Add("EXPIRY DATE", 51)
            mobjNetPosLocationMap.Add("STRIKE PRICE", 52)
            mobjNetPosLocationMap.Add("OPT. TYPE", 53)
            mobjNetPosLocationMap.Add("B. QTY", 21)
            mobjNetPosLocationMap.Add("BUY VALUE", 42)
            mobjNetPosLocationMap.Add("S. QTY.", 23)
            mobjNetPosLocationMap.Add("S. VAL", 24)
            mobjNetPosLocationMap.Add("AV B. PR", 10)
            mobjNetPosLocationMap.Add("AV S. PR", 11)
            mobjNetPosLocationMap.Add("SELECT", 7)
            mobjNetPosLocationMap.Add("EXCH", 3)
            mobjNetPosLocationMap.Add("USERID", 4)
            mobjNetPosLocationMap.Add("SEG", 8)
            ' These columns have no source field in the record and are written as "0".
            mobjNetPosLocationMap.Add("B/F QTY", -1)
            mobjNetPosLocationMap.Add("B/F VAL", -1)
            mobjNetPosLocationMap.Add("B/F WT.", -1)
            mobjNetPosLocationMap.Add("B/F AV PR", -1)
            mobjNetPosLocationMap.Add("B. WT.", -1)
            mobjNetPosLocationMap.Add("S. WT.", -1)
            mobjNetPosLocationMap.Add("INTRA/CNC FLAG", 25)
            mobjNetPosLocationMap.Add("C/F QTY", 29)
            mobjNetPosLocationMap.Add("C/F AV PR", 30)
            mobjNetPosLocationMap.Add("C/F VAL", 31)
            mobjNetPosLocationMap.Add("C/F WT.", -1)
            mobjNetPosLocationMap.Add("CMP", -1)
            mobjNetPosLocationMap.Add("M2M", -1)
            mobjNetPosLocationMap.Add("M2M+PL", -1)
            mobjNetPosLocationMap.Add("B. VAL", 22)
            mobjNetPosLocationMap.Add("SELL VALUE", 43)
            mobjNetPosLocationMap.Add("P/L", 33)
            mobjNetPosLocationMap.Add("INTRA/CNC", 20)
            mobjNetPosLocationMap.Add("MKT", 6)
            mobjNetPosLocationMap.Add("CONTRACT NAME", 47)
            mobjNetPosLocationMap.Add("CLIENT OWNER", 57)
            mobjNetPosLocationMap.Add("DEALER", 59)
            ' These -99 headers need the branches in getDataString. Without a matching branch the
            ' cell is empty.
            mobjNetPosLocationMap.Add("DEALER ID", -99)
            mobjNetPosLocationMap.Add("CMP IDENTIFIER", -99)
            mobjNetPosLocationMap.Add("UNIQUE IDENTIFIER", -99)
            mobjNetPosLocationMap.Add("MARKETLOT", 54)
            mobjNetPosLocationMap.Add("SETTLEMENTTYPE", 60)
            mobjNetPosLocationMap.Add("REPOTENOR", 61)
            mobjNetPosLocationMap.Add("SECURITYTYPE", 62)
            mobjNetPosLocationMap.Add("REPOTYPE", 63)
            mobjNetPosLocationMap.Add("BORROW AMT(IN LACS)", 64)
            mobjNetPosLocationMap.Add("LEND AMT(IN LACS)", 65)
            mobjNetPosLocationMap.Add("LT REPO RATE", -99)
            mobjNetPosLocationMap.Add("CLIENT NAME", 66)
            mobjNetPosLocationMap.Add("CMP_NSE", -1)
            mobjNetPosLocationMap.Add("M2M_NSE", -1)
            mobjNetPosLocationMap.Add("M2M+PL_NSE", -1)
            mobjNetPosLocationMap.Add("CMPNSEIDENTIFIER", -99)
            mobjNetPosLocationMap.Add("BSETOKEN", 68)
            mobjNetPosLocationMap.Add("NSETOKEN", 69)
            mobjNetPosLocationMap.Add("ISIN", -1)
            mobjNetPosLocationMap.Add("DAY QTY", 70)
            mobjNetPosLocationMap.Add("DAY AV PR", 71)
            mobjNetPosLocationMap.Add("DAY VAL", 72)
            mobjNetPosLocationMap.Add("DAY M2M", 73)
            mobjNetPosLocationMap.Add("DAY P/L", 74)
            mobjNetPosLocationMap.Add("DAY M2M_NSE", 75)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gives callers the form's own token collection, so any change they make is seen by the form.
    ''' </summary>
    Public ReadOnly Property TokenColl() As ArrayList
        Get
            Return mobjTotalTokenColl
        End Get
    End Property

End Class
