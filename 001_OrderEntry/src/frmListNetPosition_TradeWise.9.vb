' Keeps a trade-wise net-position grid up to date. Incoming position messages are parsed by
' RecordHelper and then either load an empty list, update an existing row or insert a new one.
' Price ticks recompute each row's CMP, M2M and Day M2M cells. Column positions are looked up by
' header text into cached index fields, which are refreshed only after the column-layout flag is
' raised, so InitializeColumnIndexes must run before those fields can be relied on. While the list
' is filtered, cell writes are bracketed by detaching and reattaching
' ListItemsChangedAfterFiltering, and both entry routines lock on the list control so concurrent
' messages are applied one at a time.
Imports RecordSplitter
Imports GUI
Imports System.Web
Imports System.Data.SqlClient
Imports FastTradeNetwork
Imports Utilities.Utility_Functions
Imports Utilities
Imports Constants
Imports ZALRORO
Imports Infrastructure

Partial Public Class frmListNetPosition_TradeWise
    Inherits cmpForm
    Implements IBaseForm

#Region "Global Declarations"

#End Region

    ''' <summary>
    ''' Recomputes the carried-forward M2M and the day M2M for one row from a new last traded price.
    ''' It then writes the price to the CMP cell, writes both M2M values to their cells and records
    ''' the price against pstrKey. checkAll switches every read and write to the ...New accessors of
    ''' the list. Any exception is swallowed, including a pstrLTP that cannot convert to Double, and
    ''' the row is then left partly or wholly unchanged.
    ''' </summary>
    Private Sub UpdateColumnValuesForMBPData(ByVal pstrLTP As String, _
                                         ByVal pintSearchedIndex As Integer, _
                                         ByVal pstrMarketLot As String, _
                                         ByVal pstrMarketID As String, _
                                         ByVal pstrKey As String, _
                                         ByVal pdblMultiplier As Double, Optional ByVal checkAll As Boolean = False)

        Try
            With ctlInheritedList
                ' lblnInValidate only mirrors checkAll and picks the ...New writers further down.
                Dim lblnInValidate As Boolean = False
                Dim pobjitem As Object
                Dim lintPrevBFQty As Double
                Dim lblnisItemIsValid As Boolean
                Dim lintNewQty As Double
                Dim lintCurQty As Double
                Dim ldblLTP As Double
                Dim llng_Mkt_Lot As Long
                Dim llng_FortyVal_Lots As Long
                Dim ldblM2M As Double
                Dim ldblPrevClose As Double
                Dim ldblPrevM2M As Double
                Dim ldblPrevClsQty As Double
                Dim ldblIntraDayM2M As Double
                Dim ldblIntraDayPrevQty As Double
                Dim ldblDayM2M As Double
                Dim ldblNetSellAvgPrice As Double
                Dim ldblNetSellQty As Double
                Dim lblnIsOptionType As Boolean = False


                ' The row model comes from GetModelObjectNew or GetModelObject according to
                ' checkAll; if the result is Nothing, all updates are skipped.
                If checkAll Then
                    lblnInValidate = True
                    pobjitem = CType(ctlInheritedList, FasTradeListview.VirtualObjectListView).GetModelObjectNew(pintSearchedIndex)
                Else
                    pobjitem = CType(ctlInheritedList, FasTradeListview.VirtualObjectListView).GetModelObject(pintSearchedIndex)
                End If

                If Not pobjitem Is Nothing Then


                    ' Each source column is read only when its cached index is non-negative. A
                    ' missing column leaves the value at 0, and a zero quantity forces the
                    ' matching M2M to 0 further down.
                    If mintCFAvgPrcColIndex >= 0 Then
                        ldblPrevClose = CType(.GetValueOfObjectAt(pobjitem, mintCFAvgPrcColIndex), Double)
                    End If

                    If mintCFQtyColIndex >= 0 Then
                        ldblPrevClsQty = CType(.GetValueOfObjectAt(pobjitem, mintCFQtyColIndex), Double)
                    End If

                    If mintDayNetAvPrcColIndex >= 0 Then
                        ldblNetSellAvgPrice = CType(.GetValueOfObjectAt(pobjitem, mintDayNetAvPrcColIndex), Double)
                    End If

                    If mintDayNetQtyColIndex >= 0 Then
                        ldblNetSellQty = CType(.GetValueOfObjectAt(pobjitem, mintDayNetQtyColIndex), Double)
                    End If

                    ' The formula is chosen by the row's own Mkt cell. Non-derivative rows scale
                    ' by market lot and pdblMultiplier: LTP 105, C/F average 100, C/F qty 10, lot
                    ' 1 and multiplier 1 give (105 − 100) × 10 × 1 × 1 = 50. With qty −10 the
                    ' short formula gives (100 − 105) × 10 = −50.
                    If CType(.GetValueOfObjectAt(pobjitem, mintMarketColIndex), String) <> Constants.General.MKT_DERIVATIVE_VALUE Then

                        If ldblPrevClsQty > 0 Then
                            ldblM2M = ((CType(pstrLTP, Double) - ldblPrevClose) * ((Math.Abs(ldblPrevClsQty) * CType(pstrMarketLot, Double)))) * pdblMultiplier
                        ElseIf ldblPrevClsQty < 0 Then
                            ldblM2M = ((ldblPrevClose - CType(pstrLTP, Double)) * ((Math.Abs(ldblPrevClsQty) * CType(pstrMarketLot, Double)))) * pdblMultiplier
                        Else

                        End If

                        ' Day M2M uses the same sign rule, measured against the day net average
                        ' price and day net quantity instead of the carried-forward ones.
                        If ldblNetSellQty > 0 Then
                            ldblDayM2M = ((CType(pstrLTP, Double) - ldblNetSellAvgPrice) * ((Math.Abs(ldblNetSellQty) * CType(pstrMarketLot, Double)))) * pdblMultiplier
                        ElseIf ldblNetSellQty < 0 Then
                            ldblDayM2M = ((ldblNetSellAvgPrice - CType(pstrLTP, Double)) * ((Math.Abs(ldblNetSellQty) * CType(pstrMarketLot, Double)))) * pdblMultiplier
                        Else

                        End If

                    Else

                        ' Derivative rows ignore both lot and multiplier: LTP 105, C/F average 100
                        ' and qty −4 give (100 − 105) × 4 = −20.
                        If ldblPrevClsQty > 0 Then
                            ldblM2M = (CType(pstrLTP, Double) - ldblPrevClose) * (Math.Abs(ldblPrevClsQty))
                        ElseIf ldblPrevClsQty < 0 Then
                            ldblM2M = (ldblPrevClose - CType(pstrLTP, Double)) * Math.Abs(ldblPrevClsQty)
                        Else

                        End If

                        If ldblNetSellQty > 0 Then
                            ldblDayM2M = (CType(pstrLTP, Double) - ldblNetSellAvgPrice) * (Math.Abs(ldblNetSellQty))
                        ElseIf ldblNetSellQty < 0 Then
                            ldblDayM2M = (ldblNetSellAvgPrice - CType(pstrLTP, Double)) * Math.Abs(ldblNetSellQty)
                        Else

                        End If

                    End If
                    ' A flat position always shows zero, whichever branch ran above.
                    If ldblPrevClsQty = 0 Then
                        ldblM2M = 0
                    End If

                    If ldblNetSellQty = 0 Then
                        ldblDayM2M = 0
                    End If

                    ' The CMP cell receives the raw pstrLTP text without formatting.
                    If mintCMPColIndx >= 0 Then
                        If lblnInValidate Then
                            .SetModifiedValueToRecordNew(pstrLTP, pintSearchedIndex, mintCMPColIndx, False, True)
                        Else
                            .SetModifiedValueToRecord(pstrLTP, pintSearchedIndex, mintCMPColIndx, False, True)
                        End If
                    End If

                    ' The per-scrip cache holds the latest price for each key; an existing key is
                    ' overwritten and a new key is added.
                    If mobjUniqueLTP_PerScrip.Contains(pstrKey) Then
                        mobjUniqueLTP_PerScrip.Item(pstrKey) = pstrLTP
                    Else
                        mobjUniqueLTP_PerScrip.Add(pstrKey, pstrLTP)
                    End If

                    ' While the list is filtered, the items-changed handler is detached so these
                    ' cell writes do not fire it, and it is reattached once they are done.
                    If ctlInheritedList.Filtered() Then RemoveHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
                    ' Currency values are shown to four decimals and all others to two, so 50
                    ' becomes "50.0000" or "50.00". This choice uses the pstrMarketID argument,
                    ' whereas the formula above used the row's Mkt cell.
                    If pstrMarketID = Constants.General.MKT_CURRENCY_VALUE Then
                        If lblnInValidate Then
                            If mintM2MColIndex >= 0 Then
                                .SetModifiedValueToRecordNew(FormatNumber(ldblM2M, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, mintM2MColIndex, False, True)
                            End If
                            If mintDayM2MColIndex >= 0 Then
                                .SetModifiedValueToRecordNew(FormatNumber(ldblDayM2M, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, mintDayM2MColIndex, False, True)
                            End If
                        Else
                            If mintM2MColIndex >= 0 Then
                                .SetModifiedValueToRecord(FormatNumber(ldblM2M, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, mintM2MColIndex, False, True)
                            End If
                            If mintDayM2MColIndex >= 0 Then
                                .SetModifiedValueToRecord(FormatNumber(ldblDayM2M, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, mintDayM2MColIndex, False, True)
                            End If
                        End If
                    Else
                        If lblnInValidate Then
                            If mintM2MColIndex >= 0 Then
                                .SetModifiedValueToRecordNew(FormatNumber(ldblM2M, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, mintM2MColIndex, False, True)
                            End If
                            If mintDayM2MColIndex >= 0 Then
                                .SetModifiedValueToRecordNew(FormatNumber(ldblDayM2M, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, mintDayM2MColIndex, False, True)
                            End If
                        Else
                            If mintM2MColIndex >= 0 Then
                                .SetModifiedValueToRecord(FormatNumber(ldblM2M, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, mintM2MColIndex, False, True)
                            End If
                            If mintDayM2MColIndex >= 0 Then
                                .SetModifiedValueToRecord(FormatNumber(ldblDayM2M, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, mintDayM2MColIndex, False, True)
                            End If
                        End If
                    End If
                    If ctlInheritedList.Filtered() Then AddHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering

                    ' Only the changed row is repainted.
                    ctlInheritedList.RefreshRow(pintSearchedIndex)

                End If
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Raises the column-layout flag so the next InitializeColumnIndexes call re-reads every index.
    ''' When either ZALRORO flag is set, it also reloads the positions through ListNetPositions.
    ''' </summary>
    Private Sub onColoPositonsChanged()
        mblnIsColResized = True
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            ListNetPositions(False, True, "", "", "", Nothing, "")
        End If
    End Sub
    ''' <summary>
    ''' Resolves each tracked column's position from its header text and caches it in a Short field.
    ''' It acts only while the layout flag is set, so repeated calls cost nothing until the columns
    ''' change again. Both mintMarketColIndex and mintMarketIdColIndex come from the same "Mkt"
    ''' header, and the &gt;= 0 checks elsewhere treat a negative index as an absent column.
    ''' </summary>
    Private Sub InitializeColumnIndexes()
        If mblnIsColResized Then
            With ctlInheritedList
                mintTokenColIndx = CType(.GetColumnIndex("Token"), Short)
                mintExchangeColIndex = CType(.GetColumnIndex("Exchange"), Short)
                mintMarketColIndex = CType(.GetColumnIndex("Mkt"), Short)
                mintClientColIndex = CType(.GetColumnIndex("Client"), Short)
                mintSymbolColIndex = CType(.GetColumnIndex("Symbol"), Short)
                mintDelIntrColIndx = CType(.GetColumnIndex("Intra/CNC"), Short)
                mintBFAVGPrcColIndex = CType(.GetColumnIndex("B/F Av Pr"), Short)
                mintBFQtyColIndex = CType(.GetColumnIndex("B/F Qty"), Short)
                mintBFValueColIndex = CType(.GetColumnIndex("B/F Val"), Short)
                mintAVGBuyPrcColIndex = CType(.GetColumnIndex("Av B. Pr"), Short)
                mintBuyQtyColIndex = CType(.GetColumnIndex("B. Qty"), Short)
                mintBuyValueColIndex = CType(.GetColumnIndex("Buy Value"), Short)
                mintAVGSellPrcColIndex = CType(.GetColumnIndex("Av S. Pr"), Short)
                mintSellQtyColIndex = CType(.GetColumnIndex("S. Qty."), Short)
                mintSellValueColIndex = CType(.GetColumnIndex("Sell Value"), Short)
                mintDayNetAvPrcColIndex = CType(.GetColumnIndex("Day Net Av Pr"), Short)
                mintDayNetQtyColIndex = CType(.GetColumnIndex("Day Net Qty"), Short)
                mintDayNetValueColIndex = CType(.GetColumnIndex("Day Net Value"), Short)
                mintCFAvgPrcColIndex = CType(.GetColumnIndex("C/F Av Pr"), Short)
                mintCFQtyColIndex = CType(.GetColumnIndex("C/F Qty"), Short)
                mintCFValueColIndex = CType(.GetColumnIndex("C/F Val"), Short)
                mintCMPColIndx = CType(.GetColumnIndex("CMP"), Short)
                mintDayM2MColIndex = CType(.GetColumnIndex("Day M2M"), Short)
                mintM2MColIndex = CType(.GetColumnIndex("M2M"), Short)
                mintUserIdColIndex = CType(.GetColumnIndex("UserId"), Short)
                mintDealerIdColIndex = CType(.GetColumnIndex("Dealer Id"), Short)
                mintMarketIdColIndex = CType(.GetColumnIndex("Mkt"), Short)
                mintCMBPColIndex = CType(.GetColumnIndex("CMP Identifier"), Short)
                mintUniqueColIndex = CType(.GetColumnIndex("Unique Identifier"), Short)
                mintDividentYeildColIndex = CType(.GetColumnIndex("DividentYeild"), Short)
                mintDeltaColIndex = CType(.GetColumnIndex("Delta"), Short)
                mintGammaColIndex = CType(.GetColumnIndex("Gamma"), Short)
                mintThetaColIndex = CType(.GetColumnIndex("Theta"), Short)
                mintVegaColIndex = CType(.GetColumnIndex("Vega"), Short)
                mintRHOColIndex = CType(.GetColumnIndex("RHO"), Short)
            End With
            ' Clearing the flag only after every lookup means a later onColoPositonsChanged call
            ' is needed before the indexes are recomputed.
            mblnIsColResized = False
        End If
    End Sub

    ''' <summary>
    ''' Applies one position message to the list. When plngItemFoundAt is non-negative it updates
    ''' that row; otherwise it inserts a new row built from record 5 onward. Unlike addUpdEntry, it
    ''' never loads an empty list wholesale, it uses the ...New record writer, and the index is
    ''' passed ByVal. Every error is logged and none is raised.
    ''' </summary>
    Private Sub addUpdEntryNew(ByVal pstrMessage As String, _
                                ByVal pstrusId As String, ByVal pstrExch As String, _
                                ByVal pstrToken As String, _
                                Optional ByVal plngItemFoundAt As Long = -1)
        Dim lblnRecordFound As Boolean
        Dim objRecordHelper As RecordHelper
        Dim lintItemCounter As Integer

        ' Locking on the list control makes this routine and addUpdEntry run one at a time against
        ' the grid, along with any other code that locks the same control.
        SyncLock ctlInheritedList
            Try
                objRecordHelper = New RecordHelper(pstrMessage)

                ' Nothing is applied unless the first field carries the success flag, at least
                ' five records are present and the first field of record 5 is non-empty.
                If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then

                    If objRecordHelper.numberOfRecords >= 5 Then

                        Try
                            lstrFirstItem = objRecordHelper.getField(5, 0)

                            If lstrFirstItem.Length > 0 Then
                                Try
                                    If ctlInheritedList.Filtered() Then RemoveHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering

                                    lintItemCounter = 0

                                    ' Get the index of the virtual list
                                    lintItemCounter = CType(ctlInheritedList, FasTradeListview.VirtualObjectListView).GetItemCount() - 1
                                    ' lintActualRecCnt is a shared field that keeps the record
                                    ' count of the last message handled.
                                    lintActualRecCnt = objRecordHelper.numberOfRecords
                                    ' The default index of −1 means the row is not in the list,
                                    ' which leads to insertion.
                                    If plngItemFoundAt > -1 Then lblnRecordFound = True

                                    If lblnRecordFound Then
                                        ' stopFlicker together with SuspendLayout and BeginUpdate
                                        ' batches repainting; the outer Finally clears stopFlicker
                                        ' even after an error.
                                        ctlInheritedList.stopFlicker = True
                                        ctlInheritedList.SuspendLayout()
                                        ctlInheritedList.BeginUpdate()
                                        Try
                                            ' The whole message is written into the existing row
                                            ' at the given index, after which focus and selection
                                            ' are re-applied to that row.
                                            ctlInheritedList.SetModifiedValueToRecordNew(objRecordHelper, plngItemFoundAt)
                                            If CType(ctlInheritedList, FasTradeListview.VirtualObjectListView).GetItemCount > 0 Then
                                                ctlInheritedList.CheckSetNRemoveFocusNSelection(plngItemFoundAt, ctlInheritedList.SelectedIndices)
                                            End If
                                        Catch exp As Exception
                                            Logger.WriteLog("Error in NetPosition_TradeWise:addupdentry " & exp.Message.ToString)

                                        End Try
                                        ctlInheritedList.EndUpdate()
                                        ctlInheritedList.ResumeLayout(True)
                                        If ctlInheritedList.Filtered() Then AddHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
                                    Else
                                        If ctlInheritedList.Filtered() Then RemoveHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
                                        ctlInheritedList.SuspendLayout()
                                        ctlInheritedList.BeginUpdate()
                                        Try
                                            ' The new row is built from the message starting at
                                            ' record 5.
                                            ctlInheritedList.insertItem(objRecordHelper, 5, Nothing)


                                            If ctlInheritedList.SelectedIndices.Count > 0 Then

                                                ' After an insert the totals row index is moved to
                                                ' the last row, but only when something is selected.
                                                ctlInheritedList.RowIndexOfTotals = CType(ctlInheritedList, FasTradeListview.VirtualObjectListView).GetItemCount - 1
                                                ctlInheritedList.CheckSetNRemoveFocusNSelection(plngItemFoundAt, ctlInheritedList.SelectedIndices)
                                            End If
                                        Finally
                                            ctlInheritedList.EndUpdate()
                                            ctlInheritedList.ResumeLayout(True)
                                            If ctlInheritedList.Filtered() Then AddHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
                                        End Try
                                    End If


                                Catch ex As Exception
                                    Logger.WriteLog("Error in NetPosition_TradeWise:addupdentry " & ex.Message.ToString)
                                Finally
                                    ctlInheritedList.stopFlicker = False
                                End Try

                                ctlInheritedList.EndUpdate()
                            End If

                        Catch ex As Exception
                            Logger.WriteLog("Error in NetPosition_TradeWise:addupdentry " & ex.Message.ToString)
                        End Try
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in NetPosition_TradeWise:addupdentry " & ex.Message.ToString)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Works like addUpdEntryNew, except that plngItemFoundAt is ByRef. When the list is empty, the
    ''' whole message is loaded with SetMessage and plngItemFoundAt becomes 0, which the caller
    ''' sees. Otherwise an existing row (index &gt; −1) has its totals calculated and is then
    ''' updated. A message for a row that was not found is only logged and changes nothing in the
    ''' list.
    ''' </summary>
    Private Sub addUpdEntry(ByVal pstrMessage As String, _
                             ByVal pstrusId As String, ByVal pstrExch As String, _
                             ByVal pstrToken As String, _
                             Optional ByRef plngItemFoundAt As Long = -1)

        Dim lblnRecordFound As Boolean
        Dim objRecordHelper As RecordHelper
        Dim lintItemCounter As Integer


        SyncLock ctlInheritedList
            Try
                objRecordHelper = New RecordHelper(pstrMessage)

                If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then

                    If objRecordHelper.numberOfRecords >= 5 Then

                        ' The message counts as an initial load only when both the virtual item
                        ' count and GetItemCountNew are zero.
                        If (CType(ctlInheritedList, FasTradeListview.VirtualObjectListView).GetItemCount = 0 _
                            AndAlso ctlInheritedList.GetItemCountNew = 0) Then

                            ' Both branches load the message the same way; only a message whose
                            ' record count is not exactly 6 also calls InitializeColumnIndexes,
                            ' which still acts only if the layout flag is set. For example, 8
                            ' records cause SetMessage and then an index refresh, while 6 records
                            ' cause SetMessage only.
                            If objRecordHelper.numberOfRecords = 6 Then
                                ctlInheritedList.SetMessage(objRecordHelper)
                                plngItemFoundAt = 0
                                Logger.WriteLog("TradeWiseNetPos :If ctlInheritedList.GetItemCount() = 0 after Setmessage data:" & objRecordHelper.GetActualData)
                            Else
                                ctlInheritedList.SetMessage(objRecordHelper)
                                plngItemFoundAt = 0
                                Logger.WriteLog("TradeWiseNetPos :If ctlInheritedList.GetItemCount() = 0 after Setmessage in else data:" & objRecordHelper.GetActualData)
                                InitializeColumnIndexes()

                            End If
                            ' FetchStatusData runs after every initial load, whichever branch did
                            ' the load.
                            FetchStatusData()
                        Else
                            Try
                                ' Record 5 must be non-empty before an existing row is touched;
                                ' otherwise the message is ignored.
                                lstrFirstItem = objRecordHelper.getField(5, 0)


                                If lstrFirstItem.Length > 0 Then
                                    Try
                                        If ctlInheritedList.Filtered() Then RemoveHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering

                                        lintItemCounter = 0

                                        ' Get the index of the virtual list
                                        lintItemCounter = CType(ctlInheritedList, FasTradeListview.VirtualObjectListView).GetItemCount - 1
                                        lintActualRecCnt = objRecordHelper.numberOfRecords
                                        ' An index of −1, whether the caller passed it or left the
                                        ' default, takes the not-found path below.
                                        If plngItemFoundAt > -1 Then lblnRecordFound = True

                                        If lblnRecordFound Then
                                            ctlInheritedList.stopFlicker = True
                                            ctlInheritedList.SuspendLayout()
                                            ctlInheritedList.BeginUpdate()
                                            Try
                                                ' CalculateTotals receives the message and row index
                                                ' before SetModifiedValueToRecord overwrites the
                                                ' row.
                                                CalculateTotals(objRecordHelper, plngItemFoundAt)
                                                ctlInheritedList.SetModifiedValueToRecord(objRecordHelper, plngItemFoundAt)
                                                Logger.WriteLog("TradeWiseNetPos after SetModifiedValueToRecord plngItemFoundAt: " & plngItemFoundAt)
                                                ' The row is repainted whenever the item count is at
                                                ' least the index; for example, a count of 4 with
                                                ' index 3 refreshes row 3.
                                                If CType(ctlInheritedList, FasTradeListview.VirtualObjectListView).GetItemCount >= plngItemFoundAt Then
                                                    ctlInheritedList.RefreshRow(plngItemFoundAt)
                                                End If
                                                If CType(ctlInheritedList, FasTradeListview.VirtualObjectListView).GetItemCount > 0 Then
                                                    ctlInheritedList.CheckSetNRemoveFocusNSelection(plngItemFoundAt, ctlInheritedList.SelectedIndices)
                                                End If
                                            Catch exp As Exception
                                                Logger.WriteLog("Error in ListNetPos_TrdWise:addupdentry " & exp.Message.ToString)

                                            End Try
                                            ctlInheritedList.EndUpdate()
                                            ctlInheritedList.ResumeLayout(True)
                                            If ctlInheritedList.Filtered() Then AddHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
                                        Else
                                            'Hide the entry logic is removed. To REmove the row from UI   
                                            Logger.WriteLog("TradeWiseNetPos AddUpdEntry lblnRecordFound :" & lblnRecordFound)
                                            ' On this path only the handler is reattached.
                                            ' stopFlicker was never set here, but the Finally
                                            ' still clears it.
                                            If ctlInheritedList.Filtered() Then AddHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
                                        End If

                                    Catch ex As Exception
                                        Logger.WriteLog("Error 1 in ListNetPos_TrdWise:addupdentry " & ex.Message.ToString)
                                        Logger.WriteLog("Error 1 in ListNetPos_TrdWise:addupdentry " & ex.StackTrace.ToString)
                                    Finally
                                        ctlInheritedList.stopFlicker = False
                                    End Try
                                    ctlInheritedList.EndUpdate()
                                End If
                            Catch ex As Exception
                                Logger.WriteLog("Error 2 in ListNetPos_TrdWise:addupdentry " & ex.Message.ToString)

                            End Try
                        End If

                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error 3 in ListNetPos_TrdWise:addupdentry " & ex.Message.ToString)
            End Try
        End SyncLock
    End Sub
    ''' <summary>
    ''' Builds a record made only of separators. The field count is read from record 0, field 3, and
    ''' one "|" is appended per field, so a count of 3 yields "|||" and a count of 0 yields a string
    ''' with no characters. A count that is not an integer raises an error to the caller, since
    ''' nothing here catches it.
    ''' </summary>
    Private Function ConstructBlankRecord(ByVal pobjRecordHelper As RecordHelper) As String
        Dim lintNoOfFields As Integer
        Dim lobjBlankRecord As Text.StringBuilder
        Dim lintCounter As Integer

        lobjBlankRecord = New Text.StringBuilder
        lintNoOfFields = CType(pobjRecordHelper.getField(0, 3), Integer)

        For lintCounter = 0 To lintNoOfFields - 1
            lobjBlankRecord.Append("")
            lobjBlankRecord.Append("|")
        Next
        Return lobjBlankRecord.ToString
    End Function

    ''' <summary>
    ''' Returns the current price for a scrip. With either ZALRORO flag set, it asks
    ''' CurrentMarketByPrice.GetLTP using the logged-in user id, the exchange, market and token, and
    ''' the self flag. A zero price, or skipping that lookup, falls back to the CMP cell of the
    ''' given row. A conversion error in the id strings goes straight to the log and returns 0
    ''' without trying the fallback.
    ''' </summary>
    Private Function FetchLTP(ByVal pstrToken As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pintItemIndex As Short) As Double
        Dim ldblCMP As Double = 0
        Dim ldblCMPFromList As Double = 0
        Dim lobjStructLTPvalue As ZALRORO.CurrentMarketByPrice.structLTPValues

        Try

            If gblnZALROROSelf OrElse gblnZALROROAll Then
                Dim pnintuserId As Integer
                pnintuserId = gobjUtilityLoginDetails.UserId
                lobjStructLTPvalue = ZALRORO.CurrentMarketByPrice.GetLTP(gobjNetTransactionConn, _
                                                                           pnintuserId, _
                                                                           CType(pstrExchangeId, Integer), _
                                                                           CInt(pstrMarketId), _
                                                                           CInt(pstrToken), _
                                                                           gblnZALROROSelf)
                ' The feed value is converted to Double; a zero result is treated below as having
                ' no feed price.
                ldblCMP = Convert.ToDouble(lobjStructLTPvalue.LTP)
            End If

            ' The fallback reads the CMP cell through the cached CMP index, so that index must
            ' already be initialised.
            If ldblCMP = 0 Then
                ldblCMPFromList = ctlInheritedList.GetItemAt(pintItemIndex, mintCMPColIndx)
                ldblCMP = ldblCMPFromList
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in FetchLTP in ListNetPos_TrdWise" + ex.Message)
        End Try
        Return ldblCMP
    End Function


    ''' <summary>
    ''' Returns the signed mark-to-market of a quantity bought or sold at pdblPrice, valued at
    ''' pdblLTP. Every branch yields (LTP − price) × quantity, and a zero quantity returns 0. The
    ''' result is not scaled by plngMarketLot, and an error is logged and returns 0.
    ''' </summary>
    Private Function GetM2M(ByVal pstrExchangeID As Integer, _
                          ByVal pstrMarketID As String, _
                          ByVal pdblLTP As Double, _
                          ByVal pintQTY As Integer, _
                          ByVal pdblPrice As Double, _
                          ByVal plngMarketLot As Long) As Double

        Dim ldblReturnedValue As Double = 0

        Try

            ' The currency branch reaches the same value through absolute values. For qty −3,
            ' price 80 and LTP 82 it gives (80 − 82) × 3 = −6, which equals (82 − 80) × −3.
            If pstrMarketID = Constants.General.MKT_CURRENCY_VALUE Then
                If pintQTY <> 0 Then
                    If pintQTY > 0 Then
                        ldblReturnedValue = ((pdblLTP - pdblPrice) * Math.Abs(pintQTY))
                    Else
                        ldblReturnedValue = ((pdblPrice - pdblLTP) * Math.Abs(pintQTY))
                    End If
                Else
                    ldblReturnedValue = 0
                End If
            ElseIf Not (pstrExchangeID = Constants.General.EX_NSE_VALUE AndAlso pstrMarketID = Constants.General.MKT_DERIVATIVE_VALUE) Then
                If pintQTY <> 0 Then
                    ldblReturnedValue = ((pdblLTP - pdblPrice) * pintQTY)
                Else
                    ldblReturnedValue = 0
                End If
            Else
                ' This branch covers only NSE derivative rows.
                If pintQTY <> 0 Then
                    ldblReturnedValue = ((pdblLTP - pdblPrice) * pintQTY)
                Else
                    ldblReturnedValue = 0
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in ListNetPos_TrdWise:GetM2M Function." & ex.Message)
        End Try

        Return ldblReturnedValue

    End Function

End Class
