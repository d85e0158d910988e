' Recomputes the mark-to-market figures of one row in a net-position list from a raw last traded
' price, and adds or removes one row's figures from running totals shown in the status bar.
' CalculateMTMPL reads the row's booked P/L cells, scales the price, computes carry-forward and
' today's P/L, and writes price, P/L and MTM back into the list. CalculateTotals reads the row's
' numeric cells into form fields and folds them into global totals before calling ShowStatusData.
' Both methods share form fields such as ldblMTMPL and the column indexes, where a negative index
' means the column is absent and is skipped.
Imports Constants
Imports Constants.General
Imports FasTradeListview
Imports Infrastructure

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm


    ''' <summary>
    ''' Gets P/L from the row's entry prices (mdblCfApr, mdblTDYApr) and lot size (mlngBroadLot).
    ''' These are form fields, not parameters, so they hold whatever was last loaded into them.
    ''' checkAll switches every read and write in the method to the list's ...New variants, so a
    ''' call never mixes the two kinds.
    ''' </summary>
    Private Sub CalculateMTMPL(ByVal pstrExchId As String, ByVal pstrMktid As String, ByVal pdblLTP As Double, ByVal pintItemIndx As Short, ByVal pintCFQTY As Integer, ByVal pintTDYQTY As Integer, Optional ByVal checkAll As Boolean = False)
        Dim strCFPL As String
        Dim strTDYPL As String
        ' Any exception ends the update and is logged. Columns written before it keep their new values,
        ' and later ones keep the old.
        Try
            ' Both start at 0, so a side whose quantity is zero, or whose today's P/L is not
            ' computed, is written as 0.
            Dim dblCFPL As Double = 0
            Dim dblTDYPL As Double = 0
            ' strCFPL holds the booked carry-forward P/L. It is subtracted from the gross P/L
            ' below and added back for the MTMPL column, so it must be the row's current cell
            ' value.
            If lintPLIndex >= 0 Then
                If checkAll Then
                    strCFPL = ctlInheritedList.GetItemAtNew(pintItemIndx, lintPLIndex)
                Else
                    strCFPL = ctlInheritedList.GetItemAt(pintItemIndx, lintPLIndex)
                End If
            End If
            If lintTDYPLColIndx >= 0 Then
                If checkAll Then
                    strTDYPL = ctlInheritedList.GetItemAtNew(pintItemIndx, lintTDYPLColIndx)
                Else
                    strTDYPL = ctlInheritedList.GetItemAt(pintItemIndx, lintTDYPLColIndx)
                End If
            End If


            ' Currency rows use a different price scale and four decimals. All other markets use
            ' the else branch with two decimals for price, MTM and MTMPL.
            If pstrMktid = MKT_CURRENCY_VALUE Then
                ' The factor is 0.001 / 1000, i.e. one millionth. For example, a raw price of
                ' 83250000 becomes 83.25.
                pdblLTP = pdblLTP * 0.001 / 1000
                ' Long: (LTP − entry price) × |qty| × lot. Short: the sign is reversed, so a price
                ' drop is a gain. The booked P/L is then taken off. For example, long 10 with lot
                ' 1, entry 100, LTP 105 and booked 20 gives 50 − 20 = 30. CDbl throws on
                ' non-numeric booked text, which ends the method before any column is written.
                If Not pintCFQTY = 0 Then
                    If pintCFQTY > 0 Then
                        dblCFPL = ((pdblLTP - mdblCfApr) * Math.Abs(pintCFQTY) * mlngBroadLot) - CDbl(strCFPL)
                    Else
                        dblCFPL = ((mdblCfApr - pdblLTP) * Math.Abs(pintCFQTY) * mlngBroadLot) - CDbl(strCFPL)
                    End If
                Else
                    dblCFPL = 0
                End If
                ' Today's P/L is computed only when today's quantity is non-zero and its booked
                ' cell is numeric. Otherwise dblTDYPL stays 0.
                If Not pintTDYQTY = 0 AndAlso IsNumeric(strTDYPL) Then
                    If pintTDYQTY > 0 Then
                        dblTDYPL = ((pdblLTP - mdblTDYApr) * Math.Abs(pintTDYQTY) * mlngBroadLot) - CDbl(strTDYPL)
                    Else
                        dblTDYPL = ((mdblTDYApr - pdblLTP) * Math.Abs(pintTDYQTY) * mlngBroadLot) - CDbl(strTDYPL)
                    End If
                End If

                ' With interop on, an NSE row and mintAggregateData equal to 3, the values go to
                ' the NSE-specific columns instead of the general ones. The same test selects the
                ' MTMPL column further down.
                If gblnIsInterOp AndAlso pstrExchId = EX_NSE_VALUE AndAlso mintAggregateData = 3 Then
                    If lintCMPColIndx_NSE >= 0 Then
                        If checkAll Then
                            ctlInheritedList.SetModifiedValueToRecordNew(FormatNumber(pdblLTP, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintCMPColIndx_NSE, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(pdblLTP, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintCMPColIndx_NSE, False, True)
                        End If
                    End If
                    If lintMTMIndex_NSE >= 0 Then
                        If checkAll Then
                            ctlInheritedList.SetModifiedValueToRecordNew(FormatNumber(dblCFPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintMTMIndex_NSE, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(dblCFPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintMTMIndex_NSE, False, True)
                        End If
                    End If
                    If lintTDYMTMNSEColIndx >= 0 Then
                        If checkAll Then
                            ctlInheritedList.SetModifiedValueToRecordNew(FormatNumber(dblTDYPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintTDYMTMNSEColIndx, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(dblTDYPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintTDYMTMNSEColIndx, False, True)
                        End If
                    End If
                Else
                    If lintCMPColIndx >= 0 Then
                        If checkAll Then
                            ctlInheritedList.SetModifiedValueToRecordNew(FormatNumber(pdblLTP, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintCMPColIndx, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(pdblLTP, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintCMPColIndx, False, True)
                        End If
                    End If
                    If lintMTMIndex >= 0 Then
                        If checkAll Then
                            ctlInheritedList.SetModifiedValueToRecordNew(FormatNumber(dblCFPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintMTMIndex, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(dblCFPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintMTMIndex, False, True)
                        End If
                    End If
                    If lintTDYMTMColIndx >= 0 Then
                        If checkAll Then
                            ctlInheritedList.SetModifiedValueToRecordNew(FormatNumber(dblTDYPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintTDYMTMColIndx, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(dblTDYPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintTDYMTMColIndx, False, True)
                        End If
                    End If
                End If
                ' Adding the booked P/L back undoes the subtraction above, so MTMPL is the gross
                ' mark-to-market. In the example it is 30 + 20 = 50. If the booked cell is not
                ' numeric, 0 is added instead.
                ldblMTMPL = dblCFPL + If(IsNumeric(strCFPL), CDbl(strCFPL), 0)
                If gblnIsInterOp AndAlso pstrExchId = EX_NSE_VALUE AndAlso mintAggregateData = 3 Then
                    If lintMTMPLIndex_NSE >= 0 Then
                        If checkAll Then
                            ctlInheritedList.SetModifiedValueToRecordNew(FormatNumber(ldblMTMPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintMTMPLIndex_NSE, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblMTMPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintMTMPLIndex_NSE, False, True)
                        End If
                    End If
                Else
                    If lintMTMPLIndex >= 0 Then
                        If checkAll Then
                            ctlInheritedList.SetModifiedValueToRecordNew(FormatNumber(ldblMTMPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintMTMPLIndex, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblMTMPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintMTMPLIndex, False, True)
                        End If

                    End If
                End If
            Else
                ' Non-currency raw prices are in ten-thousandths. For example, 2512500 becomes
                ' 251.25.
                pdblLTP = pdblLTP * 0.0001

                ' NSE and ZALVITRO derivative rows take the else branch. There the lot size is not
                ' applied, and today's P/L is never computed, so dblTDYPL stays 0 and 0 is
                ' written.
                If Not ((pstrExchId = EX_NSE_VALUE OrElse pstrExchId = EX_ZALVITRO_VALUE) AndAlso pstrMktid = MKT_DERIVATIVE_VALUE) Then
                    ' Outside NSE and ZALVITRO derivatives, the formula matches the currency
                    ' branch: the lot size multiplies the quantity and today's P/L is computed.
                    If Not pintCFQTY = 0 Then
                        If pintCFQTY > 0 Then
                            dblCFPL = ((pdblLTP - mdblCfApr) * Math.Abs(pintCFQTY) * mlngBroadLot) - CDbl(strCFPL)
                        Else
                            dblCFPL = ((mdblCfApr - pdblLTP) * Math.Abs(pintCFQTY) * mlngBroadLot) - CDbl(strCFPL)
                        End If
                    Else
                        dblCFPL = 0
                    End If
                    If Not pintTDYQTY = 0 AndAlso IsNumeric(strTDYPL) Then
                        If pintTDYQTY > 0 Then
                            dblTDYPL = ((pdblLTP - mdblTDYApr) * Math.Abs(pintTDYQTY) * mlngBroadLot) - CDbl(strTDYPL)
                        Else
                            dblTDYPL = ((mdblTDYApr - pdblLTP) * Math.Abs(pintTDYQTY) * mlngBroadLot) - CDbl(strTDYPL)
                        End If
                    End If
                Else
                    ' There is no lot factor here. For example, short 50 with entry 200, LTP 198
                    ' and booked 0 gives (200 − 198) × 50 = 100.
                    If Not pintCFQTY = 0 Then
                        If pintCFQTY > 0 Then
                            dblCFPL = ((pdblLTP - mdblCfApr) * Math.Abs(pintCFQTY)) - CDbl(strCFPL)
                        Else
                            dblCFPL = ((mdblCfApr - pdblLTP) * Math.Abs(pintCFQTY)) - CDbl(strCFPL)
                        End If
                    Else
                        dblCFPL = 0
                    End If
                End If

                ' Price, MTM and MTMPL are written with two decimals. Today's MTM stays at four
                ' decimals in both column sets.
                If gblnIsInterOp AndAlso pstrExchId = EX_NSE_VALUE AndAlso mintAggregateData = 3 Then
                    If lintCMPColIndx_NSE >= 0 Then
                        If checkAll Then
                            ctlInheritedList.SetModifiedValueToRecordNew(FormatNumber(pdblLTP, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintCMPColIndx_NSE, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(pdblLTP, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintCMPColIndx_NSE, False, True)
                        End If

                    End If
                    If lintMTMIndex_NSE >= 0 Then
                        If checkAll Then
                            ctlInheritedList.SetModifiedValueToRecordNew(FormatNumber(dblCFPL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintMTMIndex_NSE, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(dblCFPL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintMTMIndex_NSE, False, True)
                        End If
                    End If
                    If lintTDYMTMNSEColIndx >= 0 Then
                        If checkAll Then
                            ctlInheritedList.SetModifiedValueToRecordNew(FormatNumber(dblTDYPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintTDYMTMNSEColIndx, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(dblTDYPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintTDYMTMNSEColIndx, False, True)
                        End If
                    End If
                Else
                    If lintCMPColIndx >= 0 Then
                        If checkAll Then
                            ctlInheritedList.SetModifiedValueToRecordNew(FormatNumber(pdblLTP, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintCMPColIndx, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(pdblLTP, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintCMPColIndx, False, True)
                        End If

                    End If
                    If lintMTMIndex >= 0 Then
                        If checkAll Then
                            ctlInheritedList.SetModifiedValueToRecordNew(FormatNumber(dblCFPL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintMTMIndex, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(dblCFPL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintMTMIndex, False, True)
                        End If
                    End If

                    If lintTDYMTMColIndx >= 0 Then
                        If checkAll Then
                            ctlInheritedList.SetModifiedValueToRecordNew(FormatNumber(dblTDYPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintTDYMTMColIndx, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(dblTDYPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintTDYMTMColIndx, False, True)
                        End If
                    End If
                End If

                ' ldblMTMPL is a form field. CalculateTotals overwrites it from the MTMPL cell, so
                ' totals pick up this value only through the list, not through the field.
                ldblMTMPL = dblCFPL + If(IsNumeric(strCFPL), CDbl(strCFPL), 0)
                If gblnIsInterOp AndAlso pstrExchId = EX_NSE_VALUE AndAlso mintAggregateData = 3 Then
                    If lintMTMPLIndex_NSE >= 0 Then
                        If checkAll Then
                            ctlInheritedList.SetModifiedValueToRecordNew(FormatNumber(ldblMTMPL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintMTMPLIndex_NSE, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblMTMPL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintMTMPLIndex_NSE, False, True)
                        End If
                    End If
                Else
                    If lintMTMPLIndex >= 0 Then
                        If checkAll Then
                            ctlInheritedList.SetModifiedValueToRecordNew(FormatNumber(ldblMTMPL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintMTMPLIndex, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblMTMPL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintItemIndx, lintMTMPLIndex, False, True)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Message and stack trace are logged as separate lines. Nothing is rethrown, so
            ' callers cannot tell that a row was left partly updated.
            Logger.WriteLog("Error in NetPos CalculateMTMPL " & ex.Message)
            Logger.WriteLog("Error in NetPos CalculateMTMPL " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reads one row's current cells and adds them to the running totals, or subtracts them when
    ''' pblnRemove is set. A change to a row stays balanced only if the remove call reads the row's
    ''' old values and the add call reads its new ones. pblnIsNewRec takes a separate path that
    ''' ignores pblnRemove.
    ''' </summary>
    Private Sub CalculateTotals(ByVal pintItemIndx As Short, ByVal pblnRemove As Boolean, Optional ByVal pblnIsNewRec As Boolean = False)
        Dim objRecord As Object
        Dim strBqty, strBVAL, strSQTY, strSVAL, strCFQTY, strCFVAL, strPL As String
        Dim strMTM, strMTMPL As String
        Dim strExch As String
        Dim strMkt As String
        Dim intDecPrecision As Integer
        Dim strMTM_NSE, strMTMPL_NSE As String
        Try
            ' "0" defaults make an absent exchange or market column fail the currency and NSE
            ' tests. Two decimals is then used.
            strMkt = "0"
            strExch = "0"
            intDecPrecision = 2
            With ctlInheritedList
                objRecord = .GetModelObject(pintItemIndx)

                ' A missing model object leaves every total unchanged and does not refresh the
                ' status bar.
                If objRecord Is Nothing Then Exit Sub

                If lintExchColIndx >= 0 Then
                    strExch = .GetValueOfObjectAt(objRecord, lintExchColIndx).Trim
                End If
                If lintMktColIndx >= 0 Then
                    strMkt = .GetValueOfObjectAt(objRecord, lintMktColIndx).Trim
                    ' The precision comes from this row's market alone. Totals that mix markets
                    ' are therefore rounded to whichever precision the latest row had.
                    If strMkt = MKT_CURRENCY_VALUE Then
                        intDecPrecision = 4
                    End If
                End If
                If lintBQTYColIndx >= 0 Then
                    strBqty = .GetValueOfObjectAt(objRecord, lintBQTYColIndx).Trim
                    ' An empty cell counts as 0. Text that is not an integer makes Integer.Parse
                    ' throw, so no total is changed. If the column index is negative, lintBQTY
                    ' keeps its value from the previous call. The same holds for every field read
                    ' below.
                    lintBQTY = Integer.Parse(CStr(IIf(strBqty.Length > 0, strBqty, 0)))

                End If
                If lintBVALColIndx >= 0 Then
                    strBVAL = .GetValueOfObjectAt(objRecord, lintBVALColIndx).Trim
                    ' Values go through CDbl rather than Integer.Parse, so decimal cells are
                    ' accepted. Empty text again becomes 0.
                    ldblBVAL = CDbl(IIf(strBVAL.Length > 0, strBVAL, 0))
                End If
                If lintSQTYColIndx >= 0 Then
                    strSQTY = .GetValueOfObjectAt(objRecord, lintSQTYColIndx).Trim
                    lintSQTY = Integer.Parse(CStr(IIf(strSQTY.Length > 0, strSQTY, 0)))
                End If
                If lintSVALColIndx >= 0 Then
                    strSVAL = .GetValueOfObjectAt(objRecord, lintSVALColIndx).Trim
                    ldblSVAL = CDbl(IIf(strSVAL.Length > 0, strSVAL, 0))
                End If
                If lintCFQTYColIndx >= 0 Then
                    strCFQTY = .GetValueOfObjectAt(objRecord, lintCFQTYColIndx).Trim
                    lintCFQTY = Integer.Parse(CStr(IIf(strCFQTY.Length > 0, strCFQTY, 0)))
                End If
                If lintCFVALColIndx >= 0 Then
                    strCFVAL = .GetValueOfObjectAt(objRecord, lintCFVALColIndx).Trim
                    ldblCFVAL = CDbl(IIf(strCFVAL.Length > 0, strCFVAL, 0))
                End If
                If lintPLIndex >= 0 Then
                    strPL = .GetValueOfObjectAt(objRecord, lintPLIndex).Trim
                    lDblPL = CDbl(IIf(strPL.Length > 0, strPL, 0))
                End If
                If lintMTMIndex >= 0 Then
                    strMTM = .GetValueOfObjectAt(objRecord, lintMTMIndex).Trim
                    ldblMTM = CDbl(IIf(strMTM.Length > 0, strMTM, 0))
                End If
                If lintMTMPLIndex >= 0 Then
                    strMTMPL = .GetValueOfObjectAt(objRecord, lintMTMPLIndex).Trim
                    ldblMTMPL = CDbl(IIf(strMTMPL.Length > 0, strMTMPL, 0))
                End If
                ' The NSE-specific MTM and MTMPL cells are read only for interop NSE rows with
                ' aggregate mode 3. Only the new-record path adds them to the NSE totals.
                If gblnIsInterOp AndAlso strExch = EX_NSE_VALUE AndAlso mintAggregateData = 3 Then
                    If lintMTMIndex_NSE >= 0 Then
                        strMTM_NSE = .GetValueOfObjectAt(objRecord, lintMTMIndex_NSE).Trim
                        ldblMTM_NSE = CDbl(IIf(strMTM_NSE.Length > 0, strMTM_NSE, 0))
                    End If
                    If lintMTMPLIndex_NSE >= 0 Then
                        strMTMPL_NSE = .GetValueOfObjectAt(objRecord, lintMTMPLIndex_NSE).Trim
                        ldblMTMPL_NSE = CDbl(IIf(strMTMPL_NSE.Length > 0, strMTMPL_NSE, 0))
                    End If
                End If
            End With


            ' For an existing row, each total is adjusted and rounded to intDecPrecision. The
            ' status bar is then refreshed with the list's current item count.
            If Not pblnIsNewRec Then
                If Not pblnRemove Then
                    gdblBuyQty = gdblBuyQty + lintBQTY
                    ' FormatNumber returns grouped text such as "1,244.75", which is converted
                    ' back to Double on assignment. This rounds the running total at each step.
                    gdblBuyValue = FormatNumber(gdblBuyValue + ldblBVAL, intDecPrecision, TriState.True, TriState.UseDefault, TriState.UseDefault)
                    gdblSellQty = gdblSellQty + lintSQTY
                    gdblSellValue = FormatNumber(gdblSellValue + ldblSVAL, intDecPrecision, TriState.True, TriState.UseDefault, TriState.UseDefault)
                    gdblNetMTMPL = FormatNumber(gdblNetMTMPL + ldblMTMPL, intDecPrecision, TriState.True, TriState.UseDefault, TriState.UseDefault)
                    Dim dblTempNetPosValue As Double = 0


                    dblTempNetPosValue = gdblNetMTMPL
                    ' The net figure is passed through a local Double, which receives gdblNetMTMPL
                    ' as a number before the call.
                    ShowStatusData(ctlInheritedList.GetItemCount, gdblBuyValue, gdblBuyQty, gdblSellValue, gdblSellQty, dblTempNetPosValue)
                    dblTempNetPosValue = 0

                Else
                    ' Removal subtracts exactly what the add path added for the same cell values.
                    ' Both sides round in the same way.
                    gdblBuyQty = gdblBuyQty - lintBQTY
                    gdblBuyValue = FormatNumber(gdblBuyValue - ldblBVAL, intDecPrecision, TriState.True, TriState.UseDefault, TriState.UseDefault)
                    gdblSellQty = gdblSellQty - lintSQTY
                    gdblSellValue = FormatNumber(gdblSellValue - ldblSVAL, intDecPrecision, TriState.True, TriState.UseDefault, TriState.UseDefault)
                    gdblNetMTMPL = FormatNumber(gdblNetMTMPL - ldblMTMPL, intDecPrecision, TriState.True, TriState.UseDefault, TriState.UseDefault)
                    Dim dblTempNetPosValue As Double = 0
                    dblTempNetPosValue = gdblNetMTMPL
                    ShowStatusData(ctlInheritedList.GetItemCount, gdblBuyValue, gdblBuyQty, gdblSellValue, gdblSellQty, dblTempNetPosValue)
                    dblTempNetPosValue = 0
                End If
            Else
                ' The new-record path stores the item count in gintTotalRecs. It adds without
                ' rounding.
                gintTotalRecs = ctlInheritedList.GetItemCount
                gdblBuyQty = gdblBuyQty + lintBQTY
                gdblBuyValue = gdblBuyValue + ldblBVAL
                gdblSellQty = gdblSellQty + lintSQTY
                gdblSellValue = gdblSellValue + ldblSVAL
                ' The row's MTMPL goes into gdblNetValue here, not gdblNetMTMPL. So the net figure
                ' shown below is the one from before this row.
                gdblNetValue = gdblNetValue + ldblMTMPL
                Dim dblTempNetPosValue As Double = 0


                ' The status bar shows gdblNetMTMPL, which is left unchanged by this path.
                dblTempNetPosValue = gdblNetMTMPL
                ShowStatusData(gintTotalRecs, gdblBuyValue, gdblBuyQty, gdblSellValue, gdblSellQty, dblTempNetPosValue)
                dblTempNetPosValue = 0
                ' NSE totals are rounded with the row's precision, in the same way as the
                ' existing-row path.
                If gblnIsInterOp AndAlso strExch = EX_NSE_VALUE AndAlso mintAggregateData = 3 Then
                    ldblTotalMTM_NSE = FormatNumber(ldblTotalMTM_NSE + ldblMTM_NSE, intDecPrecision, TriState.True, TriState.UseDefault, TriState.UseDefault)
                    ldblTotalMTMPL_NSE = FormatNumber(ldblTotalMTMPL_NSE + ldblMTMPL_NSE, intDecPrecision, TriState.True, TriState.UseDefault, TriState.UseDefault)
                End If

            End If


        Catch ex As Exception
            ' Any failure, including a parse error, is only logged. Totals adjusted before the
            ' failure keep their new values.
            Logger.WriteLog("Error in NetPos calculatetotals " & ex.Message)
            Logger.WriteLog("Error in NetPos calculatetotals " & ex.StackTrace)
        End Try


    End Sub


#Region " Windows Form Designer generated code "

#End Region


End Class
