' Applies broadcast price ticks to the rows of a net position list and keeps a running net MTM+PL
' figure on a status bar label. RefreshMTM parses each message, derives the token key, close price
' and market lot, and finds matching list rows. It checks each row with CheckLTPUpdateCondition or
' CheckLTPUpdateConditionNew and recalculates it through UpdateColumnValuesForMBPData. On the main
' path it subtracts a row's old MTM+PL from gdblNetMTMPL before recalculating and adds the new
' value after, then passes the total to ShowMTMPLThreadSafe. All of this runs under SyncLock Me,
' so ticks arriving on different threads cannot interleave that subtract-then-add sequence.
Imports System.Threading.Monitor
Imports GUI
Imports Infrastructure
Imports InheritedList
Imports Utilities
Imports System.Text
Imports RecordSplitter
Imports System.Runtime.InteropServices
Imports Constants

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm

#Region "Declarations"

    ''To store the net MTM + Pl added in this form with objmatchfound to TotalTokenFound

#End Region

    ''' <summary>
    ''' Refreshes the MTMPL based on BroadcastString recieved in the form of delegates.
    ''' </summary>
    ''' <param name="pstrBroadCastMsg">BroadCast Msg received</param>
    ''' <remarks></remarks>
    Private Sub RefreshMTM(ByVal pstrBroadCastMsg As String)

        Dim lintSearchedIndex, lintIndex, lintExch As Integer
        Dim lobjResponseHelper As RecordHelper
        Dim lblnMatchFound As Boolean
        Dim larrItems() As Integer
        Dim lstrTokenNumber As String
        Dim ldblCloseprice As Double, lblnIsNseMatched As Boolean
        Dim lstrLTP As String
        Dim ldblCMPAdv, ldblPriceDiv As Double
        Dim ldblMTM, ldblMTMNSE, ldblMTMPL, ldblMTMPLNSE As Double
        Dim larrMatchedIndices() As Integer
        Dim ldblCFQty, ldblMktlots, ldblTotalMTMPLNSE As Double
        Dim lstrMktLots As String

        Dim lblnCondSatisfied As Boolean
        ' A blank or whitespace-only message is ignored without taking the lock.
        If Not String.IsNullOrWhiteSpace(pstrBroadCastMsg) Then
            SyncLock Me
                Try
                    ' Prepends a fixed header so that the getField calls below, which all use
                    ' record index 2, read from the broadcast payload.
                    pstrBroadCastMsg = "0|~0|1|54~" & pstrBroadCastMsg

                    lobjResponseHelper = New RecordHelper(pstrBroadCastMsg)
                    ' These defaults apply when the message is not 67 fields long: close price and
                    ' divisor stay at 1, so the close price passed on is 1.
                    lstrLTP = "0"
                    ldblCloseprice = 1
                    ldblPriceDiv = 1
                    lblnMatchFound = False

                    Dim lstrTotalTokenBuilder As New StringBuilder

                    ' The token key has the form field4^field2^field3. For example, with field 4 =
                    ' 1234, exchange 1 and market 2, the key is "1234^1^2". This same key is
                    ' checked against mobjTotalTokenColl and searched for in the list.
                    lstrTotalTokenBuilder.Append(lobjResponseHelper.getField(2, 4))
                    lstrTotalTokenBuilder.Append("^")
                    lstrTotalTokenBuilder.Append(lobjResponseHelper.getField(2, 2))
                    lstrTotalTokenBuilder.Append("^")
                    lstrTotalTokenBuilder.Append(lobjResponseHelper.getField(2, 3))
                    lstrTokenNumber = lstrTotalTokenBuilder.ToString
                    ' Exchange and market are converted implicitly from the string fields. A
                    ' non-numeric field throws here, and the exception is caught and logged below.
                    lintExch = lobjResponseHelper.getField(2, 2)
                    lintIndex = lobjResponseHelper.getField(2, 3)
                    lstrLTP = lobjResponseHelper.getField(2, 8)

                    ' For MCX, an LTP of exactly -20000000 is replaced with "0" before any row is
                    ' updated.
                    If (lintExch = General.EX_MCX_VALUE AndAlso IsNumeric(lstrLTP) AndAlso CDbl(lstrLTP) = -20000000) Then
                        lstrLTP = 0
                    End If

                    ' Only a 67-field message carries a close price (field 65) and a divisor
                    ' (field 66). The close price is field65 / field66, e.g. 250000 / 100 = 2500.
                    If lobjResponseHelper.numberOfFields(2) = 67 Then '' If the response is dup response then Get Closeprice from index 65
                        ldblCloseprice = CDbl(lobjResponseHelper.getField(2, 65))
                        ldblPriceDiv = CDbl(lobjResponseHelper.getField(2, 66))

                        ldblCloseprice = ldblCloseprice / ldblPriceDiv
                    End If
                    ' The MCX commodities market always uses a close price of 1, overriding any
                    ' value derived above.
                    If lintExch = General.EX_MCX_VALUE AndAlso lintIndex = General.MKT_COMMODITIES_VALUE Then
                        ldblCloseprice = 1
                    End If
                    ' The market lot comes from field 70, falling back to field 64 when field 70
                    ' is missing or non-numeric. If the result is still blank, the currency market
                    ' defaults to 1000 and every other market to 1. A non-blank but non-numeric
                    ' field 64 is passed on unchanged.
                    lstrMktLots = lobjResponseHelper.getField(2, 70)
                    If lstrMktLots Is Nothing OrElse Not IsNumeric(lstrMktLots) Then
                        lstrMktLots = lobjResponseHelper.getField(2, 64)
                    End If
                    If String.IsNullOrWhiteSpace(lstrMktLots) Then
                        If lintIndex = General.MKT_CURRENCY_VALUE Then
                            lstrMktLots = "1000"
                        Else
                            lstrMktLots = "1"
                        End If
                    End If

                    ' A token not in mobjTotalTokenColl, or a Nothing collection, means the tick
                    ' changes nothing.
                    If mobjTotalTokenColl IsNot Nothing AndAlso mobjTotalTokenColl.Contains(lstrTokenNumber) Then
                        ldblCMPAdv = 0
                        ldblMTM = 0
                        ldblMTMNSE = 0
                        ldblMTMPL = 0

                        ldblTotalMTMPLNSE = 0
                        ldblMktlots = 0
                        ldblMTMPLNSE = 0
                        ldblCFQty = 0
                        ' Called before any column index is read. Every column read below is
                        ' guarded by a check against -999, which marks a column that is not
                        ' available.
                        InitializeColumnIndexes()
                        larrMatchedIndices = Nothing

                        ' Searches columns 0 through lintCMPIdentifierIndex for rows holding the
                        ' token key, with the last flag False.
                        If lintCMPIdentifierIndex <> -999 Then larrMatchedIndices = ctlInheritedList.FindTextMatchsInRange(lstrTokenNumber, 0, lintCMPIdentifierIndex, False)

                        If larrMatchedIndices IsNot Nothing AndAlso larrMatchedIndices.Length > 0 Then

                            For Loopcntr As Integer = 0 To larrMatchedIndices.Length - 1
                                lintSearchedIndex = larrMatchedIndices(Loopcntr)
                                ' A row is recalculated only when it holds a nonzero quantity or
                                ' MTM, as decided by CheckLTPUpdateCondition.
                                lblnCondSatisfied = CheckLTPUpdateCondition(lintSearchedIndex, lstrLTP, lintExch)
                                If lblnCondSatisfied Then

                                    lblnMatchFound = True
                                    lblnIsNseMatched = False
                                    ' Removes the row's current MTM+PL from the net total before
                                    ' recalculating. A missing or non-numeric cell counts as 0.
                                    ldblMTMPL = 0
                                    If lintMTMPLIndex <> -999 AndAlso IsNumeric(ctlInheritedList.GetItemAt(lintSearchedIndex, lintMTMPLIndex)) Then
                                        ldblMTMPL = ctlInheritedList.GetItemAt(lintSearchedIndex, lintMTMPLIndex)
                                    End If
                                    gdblNetMTMPL = gdblNetMTMPL - ldblMTMPL

                                    ' For the currency market, a numeric market-lot cell on the
                                    ' row overrides the lot from the message. lstrMktLots keeps
                                    ' that value for the rows that follow in this loop.
                                    If lintIndex = General.MKT_CURRENCY_VALUE AndAlso lintMarketLotIndex > 0 Then

                                        Dim lstrCompID As String = ctlInheritedList.GetItemAt(lintSearchedIndex, lintMarketLotIndex)
                                        If Not String.IsNullOrWhiteSpace(lstrCompID) AndAlso IsNumeric(lstrCompID) Then
                                            lstrMktLots = lstrCompID
                                        End If
                                    End If

                                    UpdateColumnValuesForMBPData(lstrLTP, lintSearchedIndex, lstrMktLots, lintIndex, lintExch, lstrTokenNumber.ToString, ldblCloseprice, False)

                                    ' Adds the row's recalculated MTM+PL back in. For example, an
                                    ' old value of 500 and a new value of 650 take a net of 10000
                                    ' to 9500 and then to 10150.
                                    If lintMTMPLIndex <> -999 AndAlso IsNumeric(ctlInheritedList.GetItemAt(lintSearchedIndex, lintMTMPLIndex)) Then
                                        ldblMTMPL = ctlInheritedList.GetItemAt(lintSearchedIndex, lintMTMPLIndex)
                                    End If
                                    gdblNetMTMPL = gdblNetMTMPL + ldblMTMPL

                                End If
                            Next
                            ' The label is refreshed only when at least one row passed the update
                            ' condition.
                            If lblnMatchFound Then
                                ShowMTMPLThreadSafe(gdblNetMTMPL)
                            End If

                        Else

                            ' Fallback used only when the first search finds nothing: it searches
                            ' again with the last flag True. Rows found this way are checked with
                            ' CheckLTPUpdateConditionNew and updated with True, and neither
                            ' gdblNetMTMPL nor the label is touched on this path.
                            If lintCMPIdentifierIndex <> -999 Then larrMatchedIndices = ctlInheritedList.FindTextMatchsInRange(lstrTokenNumber, 0, lintCMPIdentifierIndex, True)

                            If larrMatchedIndices IsNot Nothing AndAlso larrMatchedIndices.Length > 0 Then

                                For Loopcntr1 As Integer = 0 To larrMatchedIndices.Length - 1

                                    lintSearchedIndex = larrMatchedIndices(Loopcntr1)
                                    lblnCondSatisfied = CheckLTPUpdateConditionNew(lintSearchedIndex, lstrLTP, lintExch)
                                    If lblnCondSatisfied Then

                                        If lintIndex = General.MKT_CURRENCY_VALUE AndAlso lintMarketLotIndex > 0 Then

                                            Dim lstrCompID As String = ctlInheritedList.GetItemAt(lintSearchedIndex, lintMarketLotIndex)

                                            If Not String.IsNullOrWhiteSpace(lstrCompID) AndAlso IsNumeric(lstrCompID) Then

                                                lstrMktLots = lstrCompID
                                            End If
                                        End If
                                        UpdateColumnValuesForMBPData(lstrLTP, lintSearchedIndex, lstrMktLots, lintIndex, lintExch, lstrTokenNumber.ToString, ldblCloseprice, True)

                                    End If
                                Next
                            End If
                        End If

                        lintSearchedIndex = -1
                        ' The separate NSE column set is maintained only for inter-operable mode,
                        ' the NSE exchange and mintAggregateData = 3, the same test
                        ' CheckLTPUpdateCondition uses to pick NSE columns.
                        If gblnIsInterOp AndAlso lintExch = General.EX_NSE_VALUE AndAlso mintAggregateData = 3 Then


                            If lintCMPIdentifierIndex_NSE <> -999 Then larrItems = ctlInheritedList.FindTextMatchsInRange(lstrTokenNumber, 0, lintCMPIdentifierIndex_NSE, False)

                            If larrItems IsNot Nothing AndAlso larrItems.Length > 0 Then

                                ' Starting MTM and MTM+PL totals are read from the NSE columns of
                                ' the last list row. Each matching row's old values are then
                                ' subtracted and its new values added, as on the main path.
                                If lintMTMIndex_NSE <> -999 AndAlso IsNumeric(ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, lintMTMIndex_NSE)) Then
                                    ldblMTM = CDbl(ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, lintMTMIndex_NSE))
                                End If

                                If lintMTMPLIndex_NSE <> -999 AndAlso IsNumeric(ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, lintMTMPLIndex_NSE)) Then
                                    ldblTotalMTMPLNSE = CDbl(ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, lintMTMPLIndex_NSE))
                                End If

                                For Loopcntr As Integer = 0 To larrItems.Length - 1

                                    lintSearchedIndex = larrItems(Loopcntr)

                                    lblnCondSatisfied = CheckLTPUpdateCondition(lintSearchedIndex, lstrLTP, lintExch)
                                    If lblnCondSatisfied Then


                                        lblnIsNseMatched = False
                                        ' These locals are not reset per row, so a non-numeric
                                        ' cell leaves the previous row's value (or the starting 0)
                                        ' in place for the arithmetic below.
                                        If lintMTMIndex_NSE <> -999 AndAlso IsNumeric(ctlInheritedList.GetItemAt(lintSearchedIndex, lintMTMIndex_NSE)) Then
                                            ldblMTMNSE = ctlInheritedList.GetItemAt(lintSearchedIndex, lintMTMIndex_NSE)
                                        End If
                                        If lintMTMPLIndex_NSE <> -999 AndAlso IsNumeric(ctlInheritedList.GetItemAt(lintSearchedIndex, lintMTMPLIndex_NSE)) Then
                                            ldblMTMPLNSE = ctlInheritedList.GetItemAt(lintSearchedIndex, lintMTMPLIndex_NSE)
                                        End If
                                        ldblMTM = ldblMTM - ldblMTMNSE
                                        ldblTotalMTMPLNSE = ldblTotalMTMPLNSE - ldblMTMPLNSE

                                        If lintIndex = General.MKT_CURRENCY_VALUE AndAlso lintMarketLotIndex > 0 Then

                                            Dim lstrCompID As String = ctlInheritedList.GetItemAt(lintSearchedIndex, lintMarketLotIndex)
                                            If Not String.IsNullOrWhiteSpace(lstrCompID) AndAlso IsNumeric(lstrCompID) Then
                                                lstrMktLots = lstrCompID
                                            End If
                                        End If
                                        ' Recalculates the row with the same arguments as the main
                                        ' path, so the NSE columns read next reflect this tick.
                                        UpdateColumnValuesForMBPData(lstrLTP, lintSearchedIndex, lstrMktLots, lintIndex, lintExch, lstrTokenNumber.ToString, ldblCloseprice, False)

                                        If lintMTMIndex_NSE <> -999 AndAlso IsNumeric(ctlInheritedList.GetItemAt(lintSearchedIndex, lintMTMIndex_NSE)) Then
                                            ldblMTMNSE = ctlInheritedList.GetItemAt(lintSearchedIndex, lintMTMIndex_NSE)
                                        End If
                                        If lintMTMPLIndex_NSE <> -999 AndAlso IsNumeric(ctlInheritedList.GetItemAt(lintSearchedIndex, lintMTMPLIndex_NSE)) Then
                                            ldblMTMPLNSE = ctlInheritedList.GetItemAt(lintSearchedIndex, lintMTMPLIndex_NSE)
                                        End If
                                        ldblMTM = ldblMTM + ldblMTMNSE
                                        ldblTotalMTMPLNSE = ldblTotalMTMPLNSE + ldblMTMPLNSE

                                    End If
                                Next
                            End If
                        End If

                    End If

                Catch ex As Exception
                    ' Any exception while parsing or updating is logged with its message and stack
                    ' trace and not rethrown, so that tick is dropped.
                    Logger.WriteLog("Error While refreshing MTM in netposition " & ex.Message.ToString)
                    Logger.WriteLog("Error While refreshing MTM in netposition " & ex.StackTrace.ToString)
                End Try
            End SyncLock
        End If

    End Sub


    ''' <summary>
    ''' Does nothing while the form is hidden. When called off the thread that owns the status
    ''' strip, it re-posts itself through BeginInvoke, which returns without waiting, so the label
    ''' text is set on the owning thread. The value is shown with two decimals, e.g. 10150.456
    ''' becomes "Net MTM+PL = 10,150.46"; digit grouping follows the regional settings.
    ''' </summary>
    Public Sub ShowMTMPLThreadSafe(ByVal ldblNetMTMPL As Double)
        If Visible = True Then
            If sbpNetMTM.GetCurrentParent.InvokeRequired Then
                Dim x As New setMTMPL(AddressOf ShowMTMPLThreadSafe)
                Me.sbpNetMTM.GetCurrentParent.BeginInvoke(x, New Object() {ldblNetMTMPL})
            Else
                sbpNetMTM.Text = "Net MTM+PL = " + FormatNumber(ldblNetMTMPL, 2, , , )
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decides whether a row should react to a tick. In this order, it returns True when CFQty is
    ''' nonzero, when CFQty is zero and MTM is nonzero, when the TDYQty quantity is nonzero, or when
    ''' that quantity is zero and TDYMTM is nonzero. For example, CFQty "0" with MTM "-120" gives
    ''' True, while CFQty "", quantity "0" and TDYMTM "0" give False. Cells are read with GetItemAt.
    ''' </summary>
    Private Function CheckLTPUpdateCondition(ByVal pintSearchedIndex As Integer, ByVal pstrLTP As String, ByVal pintExch As Integer) As Boolean
        Dim lstrMTM, lstrCFQty, lstrTDYMTM, lstrBLQty As String
        Try
            ' Empty defaults mean a column marked -999 reads as blank, which fails every numeric
            ' test below.
            lstrMTM = "" : lstrCFQty = "" : lstrTDYMTM = "" : lstrBLQty = ""

            If lintCFQTYColIndx <> -999 Then lstrCFQty = ctlInheritedList.GetItemAt(pintSearchedIndex, lintCFQTYColIndx)
            If lintTDYQtyColIndx <> -999 Then lstrBLQty = ctlInheritedList.GetItemAt(pintSearchedIndex, lintTDYQtyColIndx)

            ' Picks the NSE MTM columns under the same condition that RefreshMTM uses for its NSE
            ' branch, so both read the same column set.
            If gblnIsInterOp AndAlso mintAggregateData = 3 AndAlso pintExch = General.EX_NSE_VALUE Then

                If lintMTMIndex_NSE <> -999 Then lstrMTM = ctlInheritedList.GetItemAt(pintSearchedIndex, lintMTMIndex_NSE)
                If lintTDYMTMNSEColIndx <> -999 Then lstrTDYMTM = ctlInheritedList.GetItemAt(pintSearchedIndex, lintTDYMTMNSEColIndx)
            Else
                If lintMTMIndex <> -999 Then lstrMTM = ctlInheritedList.GetItemAt(pintSearchedIndex, lintMTMIndex)
                If lintTDYMTMColIndx <> -999 Then lstrTDYMTM = ctlInheritedList.GetItemAt(pintSearchedIndex, lintTDYMTMColIndx)
            End If


            ' The Length and IsNumeric tests run before CDbl, so a blank or non-numeric cell moves
            ' on to the next rule instead of throwing.
            If lstrCFQty IsNot Nothing AndAlso lstrCFQty.Length > 0 AndAlso IsNumeric(lstrCFQty.Trim()) AndAlso CDbl(lstrCFQty.Trim()) <> 0 Then
                Return True
            ElseIf lstrCFQty IsNot Nothing AndAlso lstrCFQty.Length > 0 AndAlso IsNumeric(lstrCFQty.Trim()) AndAlso CDbl(lstrCFQty.Trim()) = 0 AndAlso lstrMTM IsNot Nothing AndAlso IsNumeric(lstrMTM.Trim()) AndAlso CDbl(lstrMTM.Trim()) <> 0 Then
                Return True
            ElseIf lstrBLQty IsNot Nothing AndAlso lstrBLQty.Length > 0 AndAlso IsNumeric(lstrBLQty.Trim()) AndAlso CDbl(lstrBLQty.Trim()) <> 0 Then
                Return True
            ElseIf lstrBLQty IsNot Nothing AndAlso lstrBLQty.Length > 0 AndAlso IsNumeric(lstrBLQty.Trim()) AndAlso CDbl(lstrBLQty.Trim()) = 0 AndAlso lstrTDYMTM IsNot Nothing AndAlso IsNumeric(lstrTDYMTM.Trim()) AndAlso CDbl(lstrTDYMTM.Trim()) <> 0 Then
                Return True
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in CheckLTPUpdateCondition in netposition " & ex.Message.ToString)
            Logger.WriteLog("Error in CheckLTPUpdateCondition in netposition " & ex.StackTrace.ToString)
        End Try

        ' Reached when no rule matched or an exception was logged, so a failed read counts as no
        ' update.
        Return False

    End Function

    ''' <summary>
    ''' Applies the same four rules as CheckLTPUpdateCondition but reads cells with GetItemAtNew.
    ''' RefreshMTM uses it only for rows found by the fallback search run with the last flag True.
    ''' </summary>
    Private Function CheckLTPUpdateConditionNew(ByVal pintSearchedIndex As Integer, ByVal pstrLTP As String, ByVal pintExch As Integer) As Boolean
        Dim lstrMTM, lstrCFQty, lstrTDYMTM, lstrBLQty As String
        Try
            lstrMTM = "" : lstrCFQty = "" : lstrTDYMTM = "" : lstrBLQty = ""

            If lintCFQTYColIndx <> -999 Then lstrCFQty = ctlInheritedList.GetItemAtNew(pintSearchedIndex, lintCFQTYColIndx)
            If lintTDYQtyColIndx <> -999 Then lstrBLQty = ctlInheritedList.GetItemAtNew(pintSearchedIndex, lintTDYQtyColIndx)

            ' Column choice mirrors CheckLTPUpdateCondition, so only the cell accessor differs
            ' between the two functions.
            If gblnIsInterOp AndAlso mintAggregateData = 3 AndAlso pintExch = General.EX_NSE_VALUE Then

                If lintMTMIndex_NSE <> -999 Then lstrMTM = ctlInheritedList.GetItemAtNew(pintSearchedIndex, lintMTMIndex_NSE)
                If lintTDYMTMNSEColIndx <> -999 Then lstrTDYMTM = ctlInheritedList.GetItemAtNew(pintSearchedIndex, lintTDYMTMNSEColIndx)
            Else
                If lintMTMIndex <> -999 Then lstrMTM = ctlInheritedList.GetItemAtNew(pintSearchedIndex, lintMTMIndex)
                If lintTDYMTMColIndx <> -999 Then lstrTDYMTM = ctlInheritedList.GetItemAtNew(pintSearchedIndex, lintTDYMTMColIndx)
            End If


            ' Rule order and the numeric guards match CheckLTPUpdateCondition: a nonzero quantity
            ' wins first, and MTM is consulted only when its quantity is exactly zero.
            If lstrCFQty IsNot Nothing AndAlso lstrCFQty.Length > 0 AndAlso IsNumeric(lstrCFQty.Trim()) AndAlso CDbl(lstrCFQty.Trim()) <> 0 Then
                Return True
            ElseIf lstrCFQty IsNot Nothing AndAlso lstrCFQty.Length > 0 AndAlso IsNumeric(lstrCFQty.Trim()) AndAlso CDbl(lstrCFQty.Trim()) = 0 AndAlso lstrMTM IsNot Nothing AndAlso IsNumeric(lstrMTM.Trim()) AndAlso CDbl(lstrMTM.Trim()) <> 0 Then
                Return True
            ElseIf lstrBLQty IsNot Nothing AndAlso lstrBLQty.Length > 0 AndAlso IsNumeric(lstrBLQty.Trim()) AndAlso CDbl(lstrBLQty.Trim()) <> 0 Then
                Return True
            ElseIf lstrBLQty IsNot Nothing AndAlso lstrBLQty.Length > 0 AndAlso IsNumeric(lstrBLQty.Trim()) AndAlso CDbl(lstrBLQty.Trim()) = 0 AndAlso lstrTDYMTM IsNot Nothing AndAlso IsNumeric(lstrTDYMTM.Trim()) AndAlso CDbl(lstrTDYMTM.Trim()) <> 0 Then
                Return True
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in CheckLTPUpdateConditionNew Message:" & ex.Message)
            Logger.WriteLog("Error in CheckLTPUpdateConditionNew Message:" & ex.StackTrace)
        End Try

        ' Falls back to False when no rule matched or a read failed.
        Return False

    End Function

End Class
