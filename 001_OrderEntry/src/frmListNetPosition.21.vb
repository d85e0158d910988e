' Totals the net-position grid by reading each data row's quantity, value, PL and MTM cells from
' ctlInheritedList, summing them, rounding the value totals, and publishing the results to the
' status bar, the g-prefixed fields and the grid's trailing total row when one is present. A
' column index field below zero means that column is not shown, so it is neither read nor written.
' ClearALLTotalVariables must run before each pass because the per-row working fields carry over
' between rows. The rest of this part sets the order of the status-bar panels and flags the grid's
' columns as changed when the report type changes.
Option Explicit On

Imports Constants
Imports Utilities
Imports GUI
Imports Infrastructure

Partial Public Class frmListNetPosition
    Inherits cmpForm
    Implements IBaseForm

    'Columns for BFAVG Qty and BFVal

    Private Sub ClearALLTotalVariables()
        ' Zeroes both the running totals and the per-row working fields. The per-row fields matter
        ' because ReCalculateTotals reassigns one only when its column index is zero or more, so a
        ' missing column keeps adding whatever is left here, which after this call is 0.
        lintTotalBQTY = 0
        ldblTotalBVAL = 0
        lintTotalSQTY = 0
        ldblTotalSVAL = 0
        lintTotalCFQTY = 0
        ldblTotalCFVAL = 0
        lintTotalBFQTY = 0
        ldblTotalBFVAL = 0

        ldblTotalPL = 0
        ldblTotalMTM = 0
        ldblTotalMTMPL = 0
        ldblTotalMTM_NSE = 0
        ldblTotalMTMPL_NSE = 0

        lintBQTY = 0
        ldblBVAL = 0
        lintSQTY = 0
        ldblSVAL = 0
        lintCFQTY = 0
        ldblCFVAL = 0
        lintBFQTY = 0
        ldblBFVAL = 0

        lDblPL = 0
        ldblMTM = 0
        ldblMTMPL = 0

    End Sub
    ''' <summary>
    ''' Sums every data row into the totals, rounds them, then pushes them out. Any exception,
    ''' whether from parsing a cell, the cast or a list call, goes to the Catch, which only logs it;
    ''' if it happens before ShowStatusData, the status bar and total row keep their previous
    ''' figures.
    ''' </summary>
    Private Sub ReCalculateTotals()
        ClearALLTotalVariables()

        Dim lstrBQTY As String
        Dim lstrBVAL As String
        Dim lstrSQTY As String
        Dim lstrSVAL As String
        Dim lstrMTM As String
        Dim lstrMktStatus As String
        Dim lstrExchange As String
        Dim lstrCFQTY As String
        Dim lstrCFVAL As String
        Dim lstrBFQTY As String
        Dim lstrBFVAL As String

        Dim lstrPL As String
        Dim lstrMTMPL As String

        Dim lstrMTM_NSE As String
        Dim lstrMTMPL_NSE As String

        Dim lintDecimal As Int32
        Dim llngRecordIndex As Integer
        Dim lintRow As Int32

        ' If the exchange or market-status column is absent, these keep "0" for the whole pass;
        ' lintDecimal starts at 2 places.
        lstrMktStatus = "0"
        lstrExchange = "0"
        lintDecimal = 2
        lintRow = 0

        Try
            ' The upper bound leaves out the last row when it is the total row, e.g. 5 items with
            ' TotalIncluded gives rows 0 to 3. An empty list gives a bound of -1, so the loop is
            ' skipped and all totals stay 0.
            For llngRecordIndex = 0 To ctlInheritedList.GetItemCount - If(ctlInheritedList.TotalIncluded, 2, 1)

                Dim lobjModelObject As Object

                lobjModelObject = ctlInheritedList.GetModelObject(llngRecordIndex)

                ' GetValueOfObjectAt is reached only through this typed reference; if the control
                ' is not of that type the cast throws and the pass ends in the Catch.
                Dim lobjInheritedList As InheritedList.InheritedVirtualListfast = ctlInheritedList

                If lintExchColIndx >= 0 Then lstrExchange = lobjInheritedList.GetValueOfObjectAt(lobjModelObject, lintExchColIndx).Trim
                If lintMktColIndx >= 0 Then lstrMktStatus = lobjInheritedList.GetValueOfObjectAt(lobjModelObject, lintMktColIndx).Trim

                ' The switch to 4 places is never undone within a pass, so one currency row
                ' makes all totals round to 4 places.
                If lstrMktStatus = General.MKT_CURRENCY_VALUE Then
                    lintDecimal = 4
                End If

                If lintBQTYColIndx >= 0 Then
                    lstrBQTY = lobjInheritedList.GetValueOfObjectAt(lobjModelObject, lintBQTYColIndx).Trim
                    ' An empty cell counts as 0, but any other non-integer text, such as "1.5",
                    ' makes Integer.Parse throw and ends the pass.
                    lintBQTY = Integer.Parse(CStr(IIf(lstrBQTY.Length > 0, lstrBQTY, 0)))
                End If
                If lintBVALColIndx >= 0 Then
                    lstrBVAL = lobjInheritedList.GetValueOfObjectAt(lobjModelObject, lintBVALColIndx).Trim
                    ' CDbl accepts fractional text, so value columns take decimals where the
                    ' quantity columns do not.
                    ldblBVAL = CDbl(IIf(lstrBVAL.Length > 0, lstrBVAL, 0))
                End If
                If lintSQTYColIndx >= 0 Then
                    lstrSQTY = lobjInheritedList.GetValueOfObjectAt(lobjModelObject, lintSQTYColIndx).Trim
                    lintSQTY = Integer.Parse(CStr(IIf(lstrSQTY.Length > 0, lstrSQTY, 0)))
                End If
                If lintSVALColIndx >= 0 Then
                    lstrSVAL = lobjInheritedList.GetValueOfObjectAt(lobjModelObject, lintSVALColIndx).Trim
                    ldblSVAL = CDbl(IIf(lstrSVAL.Length > 0, lstrSVAL, 0))
                End If
                If lintCFQTYColIndx >= 0 Then
                    lstrCFQTY = lobjInheritedList.GetValueOfObjectAt(lobjModelObject, lintCFQTYColIndx).Trim
                    lintCFQTY = Integer.Parse(CStr(IIf(lstrCFQTY.Length > 0, lstrCFQTY, 0)))
                End If
                If lintCFVALColIndx >= 0 Then
                    lstrCFVAL = lobjInheritedList.GetValueOfObjectAt(lobjModelObject, lintCFVALColIndx).Trim
                    ldblCFVAL = CDbl(IIf(lstrCFVAL.Length > 0, lstrCFVAL, 0))
                End If
                If lintBFQtyColIndx >= 0 Then
                    lstrBFQTY = lobjInheritedList.GetValueOfObjectAt(lobjModelObject, lintBFQtyColIndx).Trim
                    lintBFQTY = Integer.Parse(CStr(IIf(lstrBFQTY.Length > 0, lstrBFQTY, 0)))
                End If
                If lintBFValColIndx >= 0 Then
                    lstrBFVAL = lobjInheritedList.GetValueOfObjectAt(lobjModelObject, lintBFValColIndx).Trim
                    ldblBFVAL = CDbl(IIf(lstrBFVAL.Length > 0, lstrBFVAL, 0))
                End If
                If lintPLIndex >= 0 Then
                    lstrPL = lobjInheritedList.GetValueOfObjectAt(lobjModelObject, lintPLIndex).Trim
                    lDblPL = CDbl(IIf(lstrPL.Length > 0, lstrPL, 0))
                End If
                If lintMTMIndex >= 0 Then
                    lstrMTM = lobjInheritedList.GetValueOfObjectAt(lobjModelObject, lintMTMIndex).Trim
                    ldblMTM = CDbl(IIf(lstrMTM.Length > 0, lstrMTM, 0))
                End If
                If lintMTMPLIndex >= 0 Then
                    lstrMTMPL = lobjInheritedList.GetValueOfObjectAt(lobjModelObject, lintMTMPLIndex).Trim
                    ldblMTMPL = CDbl(IIf(lstrMTMPL.Length > 0, lstrMTMPL, 0))
                End If

                If lintMTMPLIndex >= 0 Then
                    lstrMTMPL = lobjInheritedList.GetValueOfObjectAt(lobjModelObject, lintMTMPLIndex).Trim
                    ldblMTMPL = CDbl(IIf(lstrMTMPL.Length > 0, lstrMTMPL, 0))
                End If

                ' NSE-specific MTM figures are read only when all three conditions hold: interop
                ' mode, the row's exchange matches EX_NSE_VALUE, and mintAggregateData is 3.
                If gblnIsInterOp AndAlso lstrExchange = General.EX_NSE_VALUE AndAlso mintAggregateData = 3 Then
                    If lintMTMIndex_NSE >= 0 Then
                        lstrMTM_NSE = lobjInheritedList.GetValueOfObjectAt(lobjModelObject, lintMTMIndex_NSE).Trim
                        ldblMTM_NSE = CDbl(IIf(lstrMTM_NSE.Length > 0, lstrMTM_NSE, 0))
                    End If
                    If lintMTMPLIndex_NSE >= 0 Then
                        lstrMTMPL_NSE = lobjInheritedList.GetValueOfObjectAt(lobjModelObject, lintMTMPLIndex_NSE).Trim
                        ldblMTMPL_NSE = CDbl(IIf(lstrMTMPL_NSE.Length > 0, lstrMTMPL_NSE, 0))
                    End If
                Else
                    ' Zeroing on every other row stops an earlier NSE row's figures from being
                    ' added again for this row.
                    ldblMTM_NSE = 0
                    ldblMTMPL_NSE = 0
                End If


                lintTotalBQTY += lintBQTY
                ' The value totals are summed unrounded here and rounded once after the loop.
                ldblTotalBVAL = ldblTotalBVAL + ldblBVAL

                lintTotalSQTY += lintSQTY
                ldblTotalSVAL = ldblTotalSVAL + ldblSVAL

                lintTotalCFQTY += lintCFQTY
                ldblTotalCFVAL = ldblTotalCFVAL + ldblCFVAL

                lintTotalBFQTY += lintBFQTY
                ldblTotalBFVAL = ldblTotalBFVAL + ldblBFVAL

                ldblTotalPL = ldblTotalPL + lDblPL

                ldblTotalMTM = ldblTotalMTM + ldblMTM

                ldblTotalMTMPL = ldblTotalMTMPL + ldblMTMPL

                ' Outside interop mode the NSE totals are never accumulated and stay at the 0 set
                ' by ClearALLTotalVariables.
                If gblnIsInterOp Then
                    ldblTotalMTM_NSE = ldblTotalMTM_NSE + ldblMTM_NSE
                    ldblTotalMTMPL_NSE = ldblTotalMTMPL_NSE + ldblMTMPL_NSE
                End If

            Next

            ' Rounding goes through text and back: 1234.5678 at 2 places becomes 1234.57, while at
            ' 4 places, after any currency row, it stays 1234.5678.
            ldblTotalBVAL = CDbl(FormatNumber(ldblTotalBVAL, lintDecimal, TriState.True))
            ldblTotalSVAL = CDbl(FormatNumber(ldblTotalSVAL, lintDecimal, TriState.True))
            ldblTotalCFVAL = CDbl(FormatNumber(ldblTotalCFVAL, lintDecimal, TriState.True))
            ldblTotalBFVAL = CDbl(FormatNumber(ldblTotalBFVAL, lintDecimal, TriState.True))
            ldblTotalPL = CDbl(FormatNumber(ldblTotalPL, lintDecimal, TriState.True))
            ldblTotalMTM = CDbl(FormatNumber(ldblTotalMTM, lintDecimal, TriState.True))
            ldblTotalMTMPL = CDbl(FormatNumber(ldblTotalMTMPL, lintDecimal, TriState.True))
            If gblnIsInterOp Then
                ldblTotalMTM_NSE = CDbl(FormatNumber(ldblTotalMTM_NSE, lintDecimal, TriState.True))
                ldblTotalMTMPL_NSE = CDbl(FormatNumber(ldblTotalMTMPL_NSE, lintDecimal, TriState.True))
            End If

            ' This is the raw item count, so it includes the total row when one is shown, and
            ' ShowStatusData below gets the same count.
            gintTotalRecs = ctlInheritedList.GetItemCount

            ' Copies the rounded buy, sell and net MTMPL totals into the g-prefixed fields; the
            ' CF, BF, PL and MTM totals are not copied.
            gdblBuyValue = ldblTotalBVAL
            gdblBuyQty = lintTotalBQTY
            gdblSellQty = lintTotalSQTY
            gdblSellValue = ldblTotalSVAL
            gdblNetMTMPL = ldblTotalMTMPL

            ShowStatusData(ctlInheritedList.GetItemCount, ldblTotalBVAL, lintTotalBQTY, ldblTotalSVAL, lintTotalSQTY, ldblTotalMTMPL)

            If ctlInheritedList.TotalIncluded Then
                Dim lobjModelObject As Integer

                ' Here lobjModelObject is an Integer holding the index of the last row, which is
                ' the total row when TotalIncluded is set.
                lobjModelObject = ctlInheritedList.GetItemCount - 1

                ' Each total is written as CStr text into the same column it was read from, and
                ' only when that column is present.
                If lintBQTYColIndx >= 0 Then ctlInheritedList.SetModifiedValueToRecord(CStr(lintTotalBQTY), lobjModelObject, lintBQTYColIndx, True, True)
                If lintBVALColIndx >= 0 Then ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalBVAL), lobjModelObject, lintBVALColIndx, True, True)
                If lintSQTYColIndx >= 0 Then ctlInheritedList.SetModifiedValueToRecord(CStr(lintTotalSQTY), lobjModelObject, lintSQTYColIndx, True, True)
                If lintSVALColIndx >= 0 Then ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalSVAL), lobjModelObject, lintSVALColIndx, True, True)
                If lintCFQTYColIndx >= 0 Then ctlInheritedList.SetModifiedValueToRecord(CStr(lintTotalCFQTY), lobjModelObject, lintCFQTYColIndx, True, True)
                If lintCFVALColIndx >= 0 Then ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalCFVAL), lobjModelObject, lintCFVALColIndx, True, True)

                If lintBFQtyColIndx >= 0 Then ctlInheritedList.SetModifiedValueToRecord(CStr(lintTotalBFQTY), lobjModelObject, lintBFQtyColIndx, True, True)
                If lintBFValColIndx >= 0 Then ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalBFVAL), lobjModelObject, lintBFValColIndx, True, True)

                If lintPLIndex >= 0 Then ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalPL), lobjModelObject, lintPLIndex, True, True)
                If lintMTMIndex >= 0 Then ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalMTM), lobjModelObject, lintMTMIndex, True, True)

                If lintMTMPLIndex >= 0 Then ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalMTMPL), lobjModelObject, lintMTMPLIndex, True, True)

                ' Uses the same interop and mintAggregateData = 3 test as the reading step, so NSE
                ' totals are written only where they could have been summed.
                If gblnIsInterOp AndAlso mintAggregateData = 3 Then
                    If lintMTMIndex_NSE >= 0 Then ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalMTM_NSE), lobjModelObject, lintMTMIndex_NSE, True, True)
                    If lintMTMPLIndex_NSE >= 0 Then ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalMTMPL_NSE), lobjModelObject, lintMTMPLIndex_NSE, True, True)
                End If

                ' Redraws just the total row after all its cells have been set.
                ctlInheritedList.RefreshRow(lobjModelObject)

            End If
        Catch ex As Exception
            ' The error is only logged; the totals fields keep whatever partial sums they reached
            ' before the failure.
            Logger.WriteLog("frmListNetPosition REcalculateTotals Exception = " & ex.Message)
        End Try
    End Sub

#Region " Status Bar Panels Definitions "
#End Region

#Region "Private Subs"

    Private Sub Initialize_customComponent()
        ' Items.Add appends, so this call order is the left-to-right order of the seven panels in
        ' the status strip.
        With sbarStatusStrip.Items
            .Add(sbpBV)
            .Add(sbpBQ)
            .Add(sbpSV)
            .Add(sbpSQ)
            .Add(sbpNetValue)
            .Add(sbpNetQty)
            .Add(sbpNetMTM)
        End With

    End Sub

    Private Sub cboReportType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboReportType.SelectedIndexChanged
        ' Only sets the ColumnsChanged flag on the list; nothing here reloads the list or
        ' recalculates the totals.
        ctlInheritedList.ColumnsChanged = True
    End Sub

#End Region

    Private Property SDID As String

End Class
