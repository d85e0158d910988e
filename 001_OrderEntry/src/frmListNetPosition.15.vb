' Recomputes mark-to-market figures for one net-position grid row when a new last traded price
' arrives, and keeps the grid's column positions cached for that work.
' UpdateColumnValuesForMBPData reads the carried-forward and today's average price and quantity
' from the row, derives both MTM values, and writes the price and results back into the cached
' columns. Those cached positions are the shared state: InitializeColumnIndexes fills them only
' while mblnIsColResized is set, and onColoPositonsChanged sets that flag. Any index left at -999
' makes the update skip that column. ClearNewGlobals zeroes the running totals.
Imports System.Configuration
Imports Utilities
Imports Infrastructure
Imports Constants
Imports KeyMaps

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm

#Region "Global Variables"

#End Region


#Region "Initialize Column Indexs"
    ''' <summary>
    ''' Updates the LTP and MTM columns of a row from the latest market price.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateColumnValuesForMBPData(ByVal pstrLTP As String, ByVal pintSearchedIndex As Integer, ByVal pstrMarketLot As String, ByVal pstrMarketID As String,
                                                 ByVal pstrExchID As String, ByVal pstrKey As String, ByVal pdblMultiplier As Double, Optional ByVal checkAll As Boolean = False)
        ' Carried-forward MTM for the row. It starts as the price gain or loss and then has the
        ' stored P&L taken off it.
        Dim dblCFMTMPL As Double = 0
        Dim dblPL As Double = 0
        Dim dblTotalMTM As Double = 0

        Dim dblAvgPr As Double = 0
        ' Declared Double despite the prefix, so fractional carried-forward quantities survive the
        ' CDbl below unchanged.
        Dim intQty As Double = 0
        Dim objNPDetails As Object
        Dim strAvgPr As String = ""
        Dim strQty As String = ""

        Dim dblTDYAvgPr As Double = 0
        ' Declared Integer, so the CDbl value assigned at the today-quantity read is implicitly
        ' converted to a whole number.
        Dim intTDYQty As Integer = 0
        Dim strTDYAvgPr As String = ""
        Dim strTDYQty As String = ""
        Dim dblTDYDayMTM As Double = 0
        Dim dblTDYPL As Double = 0
        ' Mirrors checkAll. It chooses the ...New read and write methods of the list for the whole
        ' call, and it also skips the row refresh at the end.
        Dim blnIsNewTupple As Boolean
        Try
            dblCFMTMPL = 0
            With ctlInheritedList
                ' While the list is filtered, the ItemsChanged handler is detached so the many
                ' cell writes below do not fire it once each. It is attached again after the
                ' updates, or in the Catch block.
                Dim blnIsArrayChanged As Boolean = .Filtered
                If blnIsArrayChanged = True Then RemoveHandler .ItemsChanged, AddressOf ListItemsChangedAfterFiltering
                blnIsNewTupple = False
                If checkAll = True Then
                    blnIsNewTupple = True
                    ' With checkAll the row comes from GetModelObjectNew, otherwise from
                    ' GetModelObject, both by the same index. A Nothing result skips every
                    ' calculation and write.
                    objNPDetails = .GetModelObjectNew(pintSearchedIndex)
                Else
                    objNPDetails = .GetModelObject(pintSearchedIndex)
                End If
                If objNPDetails IsNot Nothing Then
                    ' Each column is read only when its cached index is not -999. Text that
                    ' IsNumeric rejects leaves the value at 0, so a blank average price gives a
                    ' full-price MTM.
                    If lintCFAPRColIndx <> -999 Then
                        strAvgPr = .GetValueOfObjectAt(objNPDetails, lintCFAPRColIndx)
                        If IsNumeric(strAvgPr) = True Then
                            dblAvgPr = CDbl(strAvgPr.Trim)
                        End If
                    End If
                    If lintCFQTYColIndx <> -999 Then
                        strQty = .GetValueOfObjectAt(objNPDetails, lintCFQTYColIndx)
                        If IsNumeric(strQty) = True Then
                            intQty = CDbl(strQty.Trim)
                        End If
                    End If

                    If lintTDYAvPrcColIndx <> -999 Then
                        strTDYAvgPr = .GetValueOfObjectAt(objNPDetails, lintTDYAvPrcColIndx)
                        If IsNumeric(strTDYAvgPr) = True Then
                            dblTDYAvgPr = CDbl(strTDYAvgPr.Trim)
                        End If
                    End If
                    If lintTDYQtyColIndx <> -999 Then
                        strTDYQty = .GetValueOfObjectAt(objNPDetails, lintTDYQtyColIndx)
                        If IsNumeric(strTDYQty) = True Then
                            intTDYQty = CDbl(strTDYQty.Trim)
                        End If
                    End If

                    ' A non-numeric LTP leaves the gain at 0, but the stored P&L is still
                    ' subtracted and the raw LTP string is still written to the price column.
                    If IsNumeric(pstrLTP) = True Then
                        ' The market lot is applied only when the market column exists and its
                        ' value differs from MKT_DERIVATIVE_VALUE. Example for a long position:
                        ' qty 10, avg 100, LTP 105, lot 1, multiplier 1 gives (105-100)*10*1*1 =
                        ' 50.
                        If lintMktColIndx <> -999 AndAlso .GetValueOfObjectAt(objNPDetails, lintMktColIndx) <> Constants.General.MKT_DERIVATIVE_VALUE Then
                            If intQty > 0 Then
                                'Add LTP
                                dblCFMTMPL = (((CDbl(pstrLTP) - Math.Abs(dblAvgPr)) * Math.Abs(intQty) * CDbl(pstrMarketLot)) * pdblMultiplier)
                            ElseIf intQty < 0 Then
                                'Add LTP
                                dblCFMTMPL = (((Math.Abs(dblAvgPr) - CDbl(pstrLTP)) * Math.Abs(intQty) * CDbl(pstrMarketLot)) * pdblMultiplier)
                            End If
                        Else
                            ' Here the market lot is left out. This covers rows whose market
                            ' equals MKT_DERIVATIVE_VALUE and rows where no market column was
                            ' found. Example for a short position: qty -10, avg 100, LTP 105 gives
                            ' (100-105)*10 = -50 times the multiplier.
                            If intQty > 0 Then
                                'Add LTP
                                dblCFMTMPL = (((CDbl(pstrLTP) - Math.Abs(dblAvgPr)) * Math.Abs(intQty)) * pdblMultiplier)
                            ElseIf intQty < 0 Then
                                'Add LTP
                                dblCFMTMPL = (((Math.Abs(dblAvgPr) - CDbl(pstrLTP)) * Math.Abs(intQty)) * pdblMultiplier)
                            End If
                        End If
                    End If

                    ' IIf evaluates both branches. Non-empty P&L text is converted to Double
                    ' implicitly, and text that cannot convert throws into the Catch block below,
                    ' leaving the row partly updated.
                    If lintPLIndex <> -999 Then
                        dblPL = IIf(.GetValueOfObjectAt(objNPDetails, lintPLIndex).Length > 0, .GetValueOfObjectAt(objNPDetails, lintPLIndex).Trim, 0)
                        dblCFMTMPL = dblCFMTMPL - dblPL
                    End If

                    ' A flat carried-forward position shows 0 MTM even when the stored P&L is
                    ' non-zero, because this reset comes after the subtraction.
                    If intQty = 0 Then dblCFMTMPL = 0

                    'P&L TODAY

                    If IsNumeric(pstrLTP) = True Then
                        ' Uses the same lot rule and sign handling as the carried-forward MTM, but
                        ' applied to today's quantity and average price.
                        If lintMktColIndx <> -999 AndAlso .GetValueOfObjectAt(objNPDetails, lintMktColIndx) <> Constants.General.MKT_DERIVATIVE_VALUE Then
                            If intTDYQty > 0 Then
                                'Add LTP
                                dblTDYDayMTM = (((CDbl(pstrLTP) - Math.Abs(dblTDYAvgPr)) * Math.Abs(intTDYQty) * CDbl(pstrMarketLot)) * pdblMultiplier)
                            ElseIf intTDYQty < 0 Then
                                'Add LTP
                                dblTDYDayMTM = (((Math.Abs(dblTDYAvgPr) - CDbl(pstrLTP)) * Math.Abs(intTDYQty) * CDbl(pstrMarketLot)) * pdblMultiplier)
                            End If
                        Else
                            If intTDYQty > 0 Then
                                'Add LTP
                                dblTDYDayMTM = (((CDbl(pstrLTP) - Math.Abs(dblTDYAvgPr)) * Math.Abs(intTDYQty)) * pdblMultiplier)
                            ElseIf intTDYQty < 0 Then
                                'Add LTP
                                dblTDYDayMTM = (((Math.Abs(dblTDYAvgPr) - CDbl(pstrLTP)) * Math.Abs(intTDYQty)) * pdblMultiplier)
                            End If
                        End If
                    End If

                    ' Example: a day gain of 50 with today's P&L text "20" gives a day MTM of 30.
                    ' An empty cell counts as 0.
                    If lintTDYPLColIndx <> -999 Then
                        dblTDYPL = IIf(.GetValueOfObjectAt(objNPDetails, lintTDYPLColIndx).Length > 0, .GetValueOfObjectAt(objNPDetails, lintTDYPLColIndx).Trim, 0)
                        dblTDYDayMTM = dblTDYDayMTM - dblTDYPL
                    End If

                    ' A zero day quantity blanks the day MTM to 0, whatever the day P&L column
                    ' holds.
                    If intTDYQty = 0 Then dblTDYDayMTM = 0

                    ' Under InterOp with aggregate mode 3, NSE rows write to the separate _NSE
                    ' price column, and all other rows write to the common CMP column.
                    If mintAggregateData = 3 AndAlso gblnIsInterOp = True AndAlso pstrExchID = Constants.General.EX_NSE_VALUE Then
                        If lintCMPColIndx_NSE <> -999 Then
                            If blnIsNewTupple = True Then
                                .SetModifiedValueToRecordNew(pstrLTP, pintSearchedIndex, lintCMPColIndx_NSE, , True)
                            Else
                                .SetModifiedValueToRecord(pstrLTP, pintSearchedIndex, lintCMPColIndx_NSE, , True)
                            End If
                        End If


                    Else
                        If lintCMPColIndx <> -999 Then
                            If blnIsNewTupple = True Then
                                .SetModifiedValueToRecordNew(pstrLTP, pintSearchedIndex, lintCMPColIndx, , True)
                            Else
                                .SetModifiedValueToRecord(pstrLTP, pintSearchedIndex, lintCMPColIndx, , True)
                            End If
                        End If

                    End If

                    'Calculate UNIQUE LTP for DAY MTM CALCULATIONS
                    If mobjUniqueLTP_PerScrip.Contains(pstrKey) Then
                        ' Keeps one latest LTP per pstrKey, replacing any earlier value, so later
                        ' day-MTM work can read a single price per scrip. It runs only when the
                        ' row was found.
                        mobjUniqueLTP_PerScrip.Item(pstrKey) = pstrLTP

                    Else
                        mobjUniqueLTP_PerScrip.Add(pstrKey, pstrLTP)

                    End If

                    ' Adds the stored P&L back. Example: gain 50 minus P&L 20 gives MTM 30 and
                    ' total 50. When the quantity is 0, MTM is 0 and the total equals the P&L.
                    dblTotalMTM = dblCFMTMPL + dblPL

                    ' Currency rows are formatted to 4 decimals and all other rows to 2.
                    ' TriState.True forces a leading zero, e.g. 0.5 shows as "0.5000" or "0.50".
                    If pstrMarketID = Constants.General.MKT_CURRENCY_VALUE Then
                        ' This uses the same InterOp, NSE and aggregate-mode-3 test as the price
                        ' column, so the MTM figures go to the _NSE columns whenever the price
                        ' did.
                        If gblnIsInterOp = True AndAlso pstrExchID = Constants.General.EX_NSE_VALUE AndAlso mintAggregateData = 3 Then
                            If lintMTMIndex_NSE <> -999 Then
                                If blnIsNewTupple = True Then
                                    .SetModifiedValueToRecordNew(FormatNumber(dblCFMTMPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMIndex_NSE, , True)
                                Else
                                    .SetModifiedValueToRecord(FormatNumber(dblCFMTMPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMIndex_NSE, , True)
                                End If
                            End If
                            If lintMTMPLIndex_NSE <> -999 Then
                                If blnIsNewTupple = True Then
                                    .SetModifiedValueToRecordNew(FormatNumber(dblTotalMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMPLIndex_NSE, , True)
                                Else
                                    .SetModifiedValueToRecord(FormatNumber(dblTotalMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMPLIndex_NSE, , True)
                                End If
                            End If
                            If lintTDYMTMNSEColIndx <> -999 Then
                                If blnIsNewTupple = True Then
                                    .SetModifiedValueToRecordNew(FormatNumber(dblTDYDayMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintTDYMTMNSEColIndx, , True)
                                Else
                                    .SetModifiedValueToRecord(FormatNumber(dblTDYDayMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintTDYMTMNSEColIndx, , True)
                                End If
                            End If
                        Else
                            If lintMTMIndex <> -999 Then
                                If blnIsNewTupple = True Then
                                    .SetModifiedValueToRecordNew(FormatNumber(dblCFMTMPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMIndex, , True)
                                Else
                                    .SetModifiedValueToRecord(FormatNumber(dblCFMTMPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMIndex, , True)
                                End If
                            End If
                            If lintMTMPLIndex <> -999 Then
                                If blnIsNewTupple = True Then
                                    .SetModifiedValueToRecordNew(FormatNumber(dblTotalMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMPLIndex, , True)
                                Else
                                    .SetModifiedValueToRecord(FormatNumber(dblTotalMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMPLIndex, , True)
                                End If
                            End If
                            If lintTDYMTMColIndx <> -999 Then
                                If blnIsNewTupple = True Then
                                    .SetModifiedValueToRecordNew(FormatNumber(dblTDYDayMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintTDYMTMColIndx, , True)
                                Else
                                    .SetModifiedValueToRecord(FormatNumber(dblTDYDayMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintTDYMTMColIndx, , True)
                                End If
                            End If
                        End If
                    Else
                        ' Same column routing as the currency branch above, with two-decimal
                        ' formatting.
                        If gblnIsInterOp = True AndAlso pstrExchID = Constants.General.EX_NSE_VALUE AndAlso mintAggregateData = 3 Then
                            If lintMTMIndex_NSE <> -999 Then
                                If blnIsNewTupple = True Then
                                    .SetModifiedValueToRecordNew(FormatNumber(dblCFMTMPL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMIndex_NSE, , True)
                                Else
                                    .SetModifiedValueToRecord(FormatNumber(dblCFMTMPL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMIndex_NSE, , True)
                                End If
                            End If
                            If lintMTMPLIndex_NSE <> -999 Then
                                If blnIsNewTupple = True Then
                                    .SetModifiedValueToRecordNew(FormatNumber(dblTotalMTM, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMPLIndex_NSE, , True)
                                Else
                                    .SetModifiedValueToRecord(FormatNumber(dblTotalMTM, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMPLIndex_NSE, , True)
                                End If
                            End If
                            If lintTDYMTMNSEColIndx <> -999 Then
                                If blnIsNewTupple = True Then
                                    .SetModifiedValueToRecordNew(FormatNumber(dblTDYDayMTM, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintTDYMTMNSEColIndx, , True)
                                Else
                                    .SetModifiedValueToRecord(FormatNumber(dblTDYDayMTM, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintTDYMTMNSEColIndx, , True)
                                End If
                            End If
                        Else
                            If lintMTMIndex <> -999 Then
                                If blnIsNewTupple = True Then
                                    .SetModifiedValueToRecordNew(FormatNumber(dblCFMTMPL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMIndex, , True)
                                Else
                                    .SetModifiedValueToRecord(FormatNumber(dblCFMTMPL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMIndex, , True)
                                End If
                            End If
                            If lintMTMPLIndex <> -999 Then
                                If blnIsNewTupple = True Then
                                    .SetModifiedValueToRecordNew(FormatNumber(dblTotalMTM, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMPLIndex, , True)
                                Else
                                    .SetModifiedValueToRecord(FormatNumber(dblTotalMTM, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMPLIndex, , True)
                                End If
                            End If
                            If lintTDYMTMColIndx <> -999 Then
                                If blnIsNewTupple = True Then
                                    .SetModifiedValueToRecordNew(FormatNumber(dblTDYDayMTM, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintTDYMTMColIndx, , True)
                                Else
                                    .SetModifiedValueToRecord(FormatNumber(dblTDYDayMTM, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintTDYMTMColIndx, , True)
                                End If
                            End If
                        End If
                    End If
                    If blnIsNewTupple = True Then
                        'No need to refresh as while repopulating , after sushpending subjects & flags we will do it.
                    Else
                        ' Redraws only the touched row, and only when the index is not negative
                        ' and not above the list's item count.
                        If (pintSearchedIndex >= 0 AndAlso .Items.Count >= pintSearchedIndex) Then .RefreshRow(pintSearchedIndex)
                    End If
                End If

                ' Re-attaches only if the list is filtered now. This checks the current state, not
                ' the state read at the start of the call.
                If .Filtered = True Then AddHandler .ItemsChanged, AddressOf ListItemsChangedAfterFiltering
            End With
        Catch ex As Exception
            ' On any error the filter handler is restored before logging, so a failed update does
            ' not leave the list without it.
            If ctlInheritedList.Filtered = True Then AddHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
            ' The message and the stack trace are logged as two separate entries. The exception is
            ' not rethrown, so callers cannot see the failure.
            Logger.WriteLog("Error in UpdateColumnValuesForMBPData " & ex.Message.ToString)
            Logger.WriteLog("Error in UpdateColumnValuesForMBPData " & ex.StackTrace.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Clears the global variables
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearNewGlobals()
        ' Zeroes the record count, the buy and sell quantities and values, the net MTM and the net
        ' quantity, so the next accumulation starts from nothing.
        gintTotalRecs = 0
        gdblBuyQty = 0
        gdblBuyValue = 0
        gdblSellQty = 0
        gdblSellValue = 0
        gdblNetMTMPL = 0
        gdblNetQty = 0
    End Sub

    ''' <summary>
    ''' This marks the stored column indexes stale so the next InitializeColumnIndexes call reads
    ''' them again. The positions are reloaded only when gblnZALROROSelf or gblnZALROROAll is set.
    ''' </summary>
    Private Sub onColoPositonsChanged()
        'Need to reload non-mbp details
        mblnIsColResized = True
        ' The reload runs only under these two flags. Otherwise the stale indexes are picked up on
        ' the next InitializeColumnIndexes call.
        If gblnZALROROSelf = True OrElse gblnZALROROAll = True Then
            ListNetPositions(False, True, True, "", "", "", Nothing, "")
        End If

    End Sub
    ''' <summary>
    ''' Resolves every column position the MTM update reads or writes, caching each in a form-level
    ''' field. This avoids a name lookup for every price tick.
    ''' </summary>
    Private Sub InitializeColumnIndexes()
        ' When the flag is False this does nothing, so the cached indexes stay as they were until
        ' onColoPositonsChanged sets the flag again.
        If mblnIsColResized = True Then

            With ctlInheritedList

                'Write code for setting the index of each field on the grid

                lintTokenColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.TOKEN, ""), FormColumnMap).ActualColumnName)
                lintExchColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, ""), FormColumnMap).ActualColumnName)
                lintMktColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.MARKET, ""), FormColumnMap).ActualColumnName)
                lintUsIdColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.USERID, ""), FormColumnMap).ActualColumnName)
                ' Fixed columns such as dealer, day quantities and the NSE variants are looked up
                ' directly by their KeyMapConstants name, with no key-map translation.
                lintDealerIndex = .GetColumnIndex(KeyMapConstants.DealerID)
                lintDelIntrColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.DELINTRA, ""), FormColumnMap).ActualColumnName)
                lintBFQtyColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BFQTY, ""), FormColumnMap).ActualColumnName)
                lintBFValColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BFVAL, ""), FormColumnMap).ActualColumnName)
                lintBFAPRColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BFAVPR, ""), FormColumnMap).ActualColumnName)
                lintCFAPRColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.CFAVPR, ""), FormColumnMap).ActualColumnName)
                lintCFQTYColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.CFQTY, ""), FormColumnMap).ActualColumnName)
                lintCFVALColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.CFVAL, ""), FormColumnMap).ActualColumnName)
                lintBFQtyColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BFQTY, ""), FormColumnMap).ActualColumnName)
                lintBFValColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BFVAL, ""), FormColumnMap).ActualColumnName)
                ' The price and repo-rate columns go through GetColumnIndexForMultinames, with
                ' "LTP" passed as a second name alongside the mapped one.
                lintCMPColIndx = .GetColumnIndexForMultinames(CType(MyBase.GetValue(KeyMapConstants.CMP, ""), FormColumnMap).ActualColumnName, "LTP")
                lintLTRColIndx = .GetColumnIndexForMultinames(CType(MyBase.GetValue(KeyMapConstants.LTREPORATE, ""), FormColumnMap).ActualColumnName, "LTP")
                lintBQTYColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BQTY, ""), FormColumnMap).ActualColumnName)
                lintBVALColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BVAL, ""), FormColumnMap).ActualColumnName)
                lintSQTYColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.SQTY, ""), FormColumnMap).ActualColumnName)
                lintSVALColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.SVAL, ""), FormColumnMap).ActualColumnName)
                lintPLIndex = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.PROFITLOSS, ""), FormColumnMap).ActualColumnName)
                lintMTMIndex = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.M2M, ""), FormColumnMap).ActualColumnName)
                lintMTMPLIndex = .GetColumnIndex(KeyMapConstants.MTMPL)
                lintTDYQtyColIndx = .GetColumnIndex(KeyMapConstants.DayQty)
                lintTDYAvPrcColIndx = .GetColumnIndex(KeyMapConstants.DayAvPr)
                lintTDYVALColIndx = .GetColumnIndex(KeyMapConstants.DayVal)
                lintTDYMTMColIndx = .GetColumnIndex(KeyMapConstants.DayM2M)
                lintTDYMTMNSEColIndx = .GetColumnIndex(KeyMapConstants.DayM2M_NSE)
                lintTDYPLColIndx = .GetColumnIndex(KeyMapConstants.DayPL)

                ' The _NSE columns are the InterOp targets chosen in UpdateColumnValuesForMBPData
                ' when aggregate mode is 3 and the exchange is NSE.
                lintMTMIndex_NSE = .GetColumnIndex(KeyMapConstants.M2M_NSE)
                lintMTMPLIndex_NSE = .GetColumnIndex(KeyMapConstants.MTMPL_NSE)
                lintCMPColIndx_NSE = .GetColumnIndex(KeyMapConstants.CMP_NSE)
                lintCMPIdentifierIndex_NSE = .GetColumnIndex(KeyMapConstants.CMPIndentifier_NSE)
                lintNSETOKENIndx = .GetColumnIndex(KeyMapConstants.NSETOKEN)
                lintBSETOKENIndx = .GetColumnIndex(KeyMapConstants.BSETOKEN)
                lintISINIndx = .GetColumnIndex(KeyMapConstants.ISIN)

                lintuniqueIndex = .GetColumnIndex(KeyMapConstants.UniqueIdentifier)
                lintCMPIdentifierIndex = .GetColumnIndex(KeyMapConstants.CMPIndentifier)
                ' The market lot, average buy price and average sell price columns are found by
                ' their literal grid names.
                lintMarketLotIndex = .GetColumnIndex("MarketLot")

                lintBAprColIndx = .GetColumnIndex("Av B. Pr")
                lintSAprColIndx = .GetColumnIndex("Av S. Pr")
            End With
            ' Cleared only after every lookup succeeds, so the next call reuses these indexes
            ' unless the column layout is marked changed again.
            mblnIsColResized = False
        End If
    End Sub
#End Region

End Class
