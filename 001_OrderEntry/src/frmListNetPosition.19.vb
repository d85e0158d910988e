' Refreshes net-position rows in a list control. One routine gets the last traded price for a
' row's instrument and passes it, with the row's carry-forward and day quantities, to
' CalculateMTMPL. The other splits a cumulative position record into today's own trading by
' removing the start-of-day position. Both read fields from a RecordSplitter.RecordHelper through
' shared column-index fields, where -999 marks a column that is not in the list, and write strings
' back with SetModifiedValueToRecord or its New variant. The price routine also leaves the row
' index and quantities of its last calculation in mintUpdateItemIndex, mintCFQTY and mintTDYQTY.
#Region "Imports"
Imports System.Data.SqlClient
Imports Infrastructure
Imports GUI
Imports Constants
Imports Constants.General
Imports System.Runtime.InteropServices
Imports ExportData
Imports Downloads
Imports Utilities
Imports ZALRORO
#End Region

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm

#Region "Controls"
#End Region

#Region "Private Variables"

#End Region

#Region "Variables for column indexes."

#End Region

#Region "Variables to store data used for updating the item after MTM_PL calculation."
#End Region

#Region "Fetch LTP And Calculate MTM PL"
    ''' <summary>
    ''' Reads the row's market id and quantities, gets the LTP and rescales it, writes the
    ''' quantities back, and calls CalculateMTMPL only when the LTP is nonzero. When checkAll is
    ''' True the row is read and written through the New variants of the list calls. Any exception
    ''' is logged as message and stack trace and then swallowed, so the row may be left with only
    ''' some values written. This includes overflow when a quantity beyond Integer range meets CInt.
    ''' </summary>
    Private Sub FetchLTPandCalculateMTMPL(ByVal pstrToken As String, ByVal pstrExchId As String, ByVal pintItemIndx As Short, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pintRecIndx As Short, Optional ByVal checkAll As Boolean = False)
        Try
            Dim LTPVAL As Double = Nothing
            Dim CMPVAL As Double = Nothing

            Dim CFQTY As Long = Nothing
            Dim lobjLTP As CurrentMarketByPrice.structLTPValues


            Dim lblnChkBoxSelected As Boolean = False
            Dim lobjCurrentItem As Object
            If checkAll = True Then
                lobjCurrentItem = ctlInheritedList.GetModelObjectNew(pintItemIndx)
                lblnChkBoxSelected = True
            Else
                lobjCurrentItem = ctlInheritedList.GetModelObject(pintItemIndx)
            End If

            ' Stays "0" when the list has no market column, so CInt then passes market 0 to
            ' GetLTP.
            Dim lstrMktId As String = "0"

            If lintMktColIndx <> -999 Then
                lstrMktId = ctlInheritedList.GetValueOfObjectAt(lobjCurrentItem, lintMktColIndx)
            End If

            ' Both quantities come from the record at pintRecIndx rather than from the list row,
            ' and each stays 0 when its column is absent.
            If lintCFQTYColIndx <> -999 Then
                ''Adding possible values to this Column
                CFQTY = CLng(pobjRecordHelper.getField(pintRecIndx, lintCFQTYColIndx))
            End If

            Dim lintDayNetQty As Long = 0
            If lintTDYQtyColIndx <> -999 Then
                ''Adding possible values to this Column
                lintDayNetQty = CLng(pobjRecordHelper.getField(pintRecIndx, lintTDYQtyColIndx))
            End If

            ''geting value from CurrentMarketByPrice.GetLTP for LTP,CMP
            lobjLTP = CurrentMarketByPrice.GetLTP(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, CInt(pstrExchId), CInt(lstrMktId), CInt(pstrToken), gblnZALROROSelf)

            LTPVAL = CDbl(lobjLTP.LTP)

            'checking MCX LTP if the value is -2crore.
            If pstrExchId = EX_MCX_VALUE AndAlso IsNumeric(LTPVAL) AndAlso LTPVAL = -20000000 Then
                ' An MCX value of exactly -20000000 is treated as no price, which also skips the
                ' MTM calculation below.
                LTPVAL = 0.0
            End If

            ' Rescaling happens only when neither ZALRORO flag is set. A currency price is multiplied
            ' by 1000000 and any other by 10000, so 12.5 becomes 125000.
            If gblnZALROROAll = False AndAlso gblnZALROROSelf = False Then
                If lstrMktId = MKT_CURRENCY_VALUE Then
                    LTPVAL = LTPVAL * 1000000
                Else
                    LTPVAL = LTPVAL * 10000
                End If
            End If

            ' The quantities are written back before the LTP check, so they update even when no
            ' MTM calculation follows.
            If lintCFQTYColIndx <> -999 Then
                '' If the column is available in the list, then it displays the value
                If lblnChkBoxSelected = True Then
                    ctlInheritedList.SetModifiedValueToRecordNew(CStr(CFQTY), pintItemIndx, lintCFQTYColIndx, False, True)
                Else
                    ctlInheritedList.SetModifiedValueToRecord(CStr(CFQTY), pintItemIndx, lintCFQTYColIndx, False, True)
                End If
            End If

            If lintTDYQtyColIndx <> -999 Then
                '' If the column is available in the list, then it displays the value
                If lblnChkBoxSelected = True Then
                    ctlInheritedList.SetModifiedValueToRecordNew(CStr(lintDayNetQty), pintItemIndx, lintTDYQtyColIndx, False, True)
                Else
                    ctlInheritedList.SetModifiedValueToRecord(CStr(lintDayNetQty), pintItemIndx, lintTDYQtyColIndx, False, True)
                End If
            End If

            ' For NSE rows with inter-operation on and both aggregations shown, CMP comes from the
            ' separate NSE column; otherwise it comes from the normal CMP column. It stays 0 when
            ' the chosen column is absent.
            If gblnIsInterOp = True AndAlso pstrExchId = EX_NSE_VALUE AndAlso mintAggregateData = enmAggregateType.AggregateBoth Then
                If lintCMPColIndx_NSE <> -999 Then CMPVAL = CDbl(ctlInheritedList.GetValueOfObjectAt(lobjCurrentItem, lintCMPColIndx_NSE))
            Else
                If lintCMPColIndx <> -999 Then CMPVAL = CDbl(ctlInheritedList.GetValueOfObjectAt(lobjCurrentItem, lintCMPColIndx))
            End If

            ''It is necessary to check that items are availble, then only make the calculationsAND RETURN.
            If LTPVAL <> 0 Then
                ' CMP is scaled by the same currency and non-currency factors as the LTP, but
                ' without the ZALRORO flag check.
                If lstrMktId = MKT_CURRENCY_VALUE Then
                    CMPVAL = CMPVAL * 1000000
                Else
                    CMPVAL = CMPVAL * 10000
                End If

                If lblnChkBoxSelected = True Then

                    CalculateMTMPL(pstrExchId, lstrMktId, LTPVAL, pintItemIndx, CInt(CFQTY), CInt(lintDayNetQty), True)

                Else

                    CalculateMTMPL(pstrExchId, lstrMktId, LTPVAL, pintItemIndx, CInt(CFQTY), CInt(lintDayNetQty), False)
                End If
                ' These are set only after a calculation, so a zero LTP leaves the previous row's
                ' values in place.
                mintUpdateItemIndex = pintItemIndx
                mintCFQTY = CInt(CFQTY)
                mintTDYQTY = CInt(lintDayNetQty)
            End If
        Catch ex As Exception
            Logger.WriteLog("frmListNetPosition-->FetchLTPandCalculateMTMPL:" & ex.Message)
            Logger.WriteLog("frmListNetPosition-->FetchLTPandCalculateMTMPL:" & ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Updates the TodaysPosition in the List."
    ''' <summary>
    ''' Derives today's own net quantity, amount and average price for row 0 by removing the
    ''' start-of-day net position from one side of the cumulative record at RECIndex.BDIndex. There
    ''' is no Try block, so a failing lookup, or a quantity beyond Integer range reaching CInt,
    ''' propagates to the caller.
    ''' </summary>
    Private Sub UpdateTodaysData(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        '' Getting all the Self buy and sell values.
        mintExchId = pobjRecordHelper.getField(RECIndex.BDIndex, lintExchColIndx)
        mintMktId = pobjRecordHelper.getField(RECIndex.BDIndex, lintMktColIndx)
        mstrTokenVal = pobjRecordHelper.getField(RECIndex.BDIndex, lintTokenColIndx)
        mstruserID = pobjRecordHelper.getField(RECIndex.BDIndex, lintUsIdColIndx)
        ' The admin user id is read from the same user id column as mstruserID.
        mstrAdminUSID = pobjRecordHelper.getField(RECIndex.BDIndex, lintUsIdColIndx)
        ' The "Y" argument goes straight to the start-of-day lookup. The net amount and net
        ' quantity below are buy minus sell of that start position.
        mSDvalue = StartOfDayPositions.getSDBSQtyNAmnt(mstruserID, mintExchId, mintMktId, mstrTokenVal, mstrAdminUSID, "Y")
        mSdNetAmnt = mSDvalue.SDBuyAmount - mSDvalue.SDSellAmount
        mSdNetQty = mSDvalue.SDBuyQuantity - mSDvalue.SDSellQuantity


        Dim bqty As String = pobjRecordHelper.getField(RECIndex.BDIndex, lintBQTYColIndx)
        Dim sqty As String = pobjRecordHelper.getField(RECIndex.BDIndex, lintSQTYColIndx)
        Dim bval As String = pobjRecordHelper.getField(RECIndex.BDIndex, lintBVALColIndx)
        Dim sval As String = pobjRecordHelper.getField(RECIndex.BDIndex, lintSVALColIndx)

        Dim lintTDYBuyqty As Long = 0
        Dim lintTDYSellqty As Long = 0
        Dim mintNetQty As Long
        Dim strNetQty As String
        Dim dblAvgPrc As Double
        Dim strTDYAvgPrc As String
        Dim strTDYAmount As String
        Dim dblTDYProfitloss As Double
        Dim dblTDYBuyAmount As Double = 0.0
        Dim dblTDYSellAmount As Double = 0.0

        ' A flat or long start position is taken out of the buy side, and a short one out of the
        ' sell side. For example, a start buy of 100 and sell of 40 gives a net of 60; with bqty
        ' 150 and sqty 30, today's buy is 90, sell is 30 and net is 60. A start net of -20 with
        ' sqty 50 gives a sell of 30. Each amount is set only when both its quantity and its value
        ' are positive; otherwise it stays 0.
        If mSdNetQty >= 0 Then
            If IsNumeric(bqty) AndAlso CInt(bqty) > 0 Then
                lintTDYBuyqty = CInt(bqty) - mSdNetQty
                If IsNumeric(bval) AndAlso CDbl(bval) > 0 Then
                    dblTDYBuyAmount = CDbl(bval) - mSdNetAmnt
                End If
            End If
            If IsNumeric(sqty) AndAlso CInt(sqty) > 0 Then
                lintTDYSellqty = CInt(sqty)
                If IsNumeric(sval) AndAlso CDbl(sval) > 0 Then
                    dblTDYSellAmount = CDbl(sval)
                End If
            End If
        ElseIf mSdNetQty < 0 Then
            If IsNumeric(sqty) AndAlso CInt(sqty) > 0 Then
                lintTDYSellqty = CInt(sqty) + mSdNetQty
                If IsNumeric(sval) AndAlso CDbl(sval) > 0 Then
                    dblTDYSellAmount = CDbl(sval) + mSdNetAmnt
                End If
            End If
            If IsNumeric(bqty) AndAlso CInt(bqty) > 0 Then
                lintTDYBuyqty = CInt(bqty)
                If IsNumeric(bval) AndAlso CDbl(bval) > 0 Then
                    dblTDYBuyAmount = CDbl(bval)
                End If
            End If
        End If
        mintNetQty = CLng("0")
        ' Net quantity, amount and average price are all written to row 0 with False as the last
        ' two arguments, unlike the True used by the price routine.
        mintNetQty = lintTDYBuyqty - lintTDYSellqty
        strNetQty = "0"
        strNetQty = mintNetQty.ToString
        If lintTDYQtyColIndx <> -999 Then
            ctlInheritedList.SetModifiedValueToRecord(strNetQty, 0, lintTDYQtyColIndx, False, False)
        End If
        dblTDYProfitloss = CDbl("0")
        ' Despite its name, this holds today's buy amount minus sell amount, and it is written to
        ' the TDY value column.
        dblTDYProfitloss = dblTDYBuyAmount - dblTDYSellAmount
        strTDYAmount = "0"
        strTDYAmount = dblTDYProfitloss.ToString
        If lintTDYVALColIndx <> -999 Then
            ctlInheritedList.SetModifiedValueToRecord(strTDYAmount, 0, lintTDYVALColIndx, False, False)
        End If
        dblAvgPrc = CDbl("0")
        ' Double division, skipped when the net quantity is zero so the average stays 0.
        If mintNetQty <> 0 Then dblAvgPrc = dblTDYProfitloss / mintNetQty
        strTDYAvgPrc = ""
        ' The average is the amount over the net quantity, passed through TruncateNumber with
        ' glnAvgPrcDec. For example, an amount of 9000 over a net of 60 gives 150.
        strTDYAvgPrc = TruncateNumber(dblAvgPrc, glnAvgPrcDec)
        If lintTDYAvPrcColIndx <> -999 Then
            ctlInheritedList.SetModifiedValueToRecord(strTDYAvgPrc, 0, lintTDYAvPrcColIndx, False, False)
        End If
    End Sub
#End Region

End Class
