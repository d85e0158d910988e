' Turns one trade broadcast record into a pipe-delimited row for the trade-wise net position list,
' merging the trade into any row the list already shows for the same position. The row key is
' built from the record's fields and looked up in ctlInheritedList; if a row is found, its buy,
' sell, day-net and carry-forward cells are read back as the running totals. Start-of-day
' quantities and amounts from ZALRORO.StartOfDayPositions supply the brought-forward figures and
' seed the carry-forward figures for a new row. The result is laid out in the list's own header
' order. The row index found is passed back by reference so the caller can update that row in
' place.
Imports GUI.GUIModules
Imports GUI.modGeneralRoutines
Imports GUI.modGeneralFunctions

Imports ContractSelector.ContractSelector
Imports InstrumentBroadcast
Imports Infrastructure.Interfaces
Imports Infrastructure

Imports System.Type
Imports System.Web
Imports System.ComponentModel

Partial Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region " Windows Form Designer generated code "

#End Region


    Private Function GetListViewRecordFromBroadcastMessageNew(ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByRef llngItemFoundAt As Long) As String

        ' True only when a row with the same unique identifier already exists in the list; it
        ' decides throughout whether the trade is added to existing totals or starts a fresh
        ' position.
        Dim lblnCPfound As Boolean
        Dim ldblB_FAVPR As Double
        Dim ldblB_FV As Double
        Dim ldblB_CFV As Double
        Dim ldblS_FAVPR As Double
        Dim ldblS_FV As Double
        Dim ldblDay_NetV As Double
        Dim ldblS_CFV As Double
        Dim llngB_Q As Long
        Dim llngB_CFQ As Long
        Dim llngS_Q As Long
        Dim llngDay_NetQ As Long
        Dim ldblBF_AvPr As Double
        Dim llngS_CFQ As Double

        Dim strExchangeId As String = ""
        Dim strMarketId As String = ""
        Dim strInstrument As String = ""
        Dim ldblVAE As Double
        Dim ldblVBE As Double
        Dim llngContractMultiplier As Long
        Dim ldblTradePrice As Double
        Dim llngIspMkr As Long
        Dim lblnboolBuy As Boolean
        Dim lint As Integer
        Dim sbResultMessage As New System.Text.StringBuilder
        Dim strExchangeSegment As String = ""
        Dim rowStr As String
        Dim strClientName As String = ""
        Dim Dealer_ID As String = ""
        Dim StrIsCoverOrder As String = ""
        Dim strIntraClient As String = ""
        Dim lblnIntraBool As Boolean = False
        Dim UniqueIdentifier As New System.Text.StringBuilder
        Dim llngActualNetQty As Double
        Dim supportvalues As String
        Dim AccountId As String
        Dim ldblCp As Double = 0
        Dim ldblDay_NetAvPr As Double
        Dim ldblCF_AvPr As Double
        Dim objSDValues As ZALRORO.StartOfDayPositions.SDvalues
        Dim llngSODValue As Long
        Dim llngSODQty As Long
        Dim strColumnText As String
        Dim headerText As String()
        Dim totalColumn As Integer
        Try

            ' Exchange, market and segment codes are mapped through gobjUtilityEMS, so the key and
            ' the M2M call below use those mapped values, not the raw record fields.
            strExchangeId = modMDI.gobjUtilityEMS.GetExchangeId(pobjRecordHelper.getField(0, ComonFieldLocation.audit_or_exchange_id))
            strMarketId = modMDI.gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(modMDI.gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, ComonFieldLocation.market_segment_id)), pobjRecordHelper.getField(0, ComonFieldLocation.CM_symbol))
            strInstrument = pobjRecordHelper.getField(0, ComonFieldLocation.token)
            strExchangeSegment = modMDI.gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, ComonFieldLocation.market_segment_id).Trim)
            AccountId = pobjRecordHelper.getField(0, ComonFieldLocation.cm_account)
            Dealer_ID = pobjRecordHelper.getField(0, ComonFieldLocation.dealer_id)
            strClientName = pobjRecordHelper.getField(0, ComonFieldLocation.account_info)

            ldblTradePrice = pobjRecordHelper.getField(0, ComonFieldLocation.CP)
            ' The contract multiplier field is used below as the trade's quantity, added to or
            ' taken from buy, sell, day-net and carry-forward quantities, while VBE is used as the
            ' trade's value.
            llngContractMultiplier = pobjRecordHelper.getField(0, ComonFieldLocation.Contract_Mulitplier)
            ldblVBE = pobjRecordHelper.getField(0, ComonFieldLocation.VBE)
            llngIspMkr = pobjRecordHelper.getField(0, ComonFieldLocation.is_cover_order_original_qty)
            Dim strBuySell As String = pobjRecordHelper.getField(0, ComonFieldLocation.buy_or_sell)
            ' Any side that does not match Constants.General.BUY after trimming and upper-casing
            ' is treated as a sell.
            If strBuySell.Trim.ToUpper = Constants.General.BUY Then
                lblnboolBuy = True
            Else
                lblnboolBuy = False
            End If
            ldblCp = ldblTradePrice

            strIntraClient = pobjRecordHelper.getField(0, ComonFieldLocation.intra_client)

            ' Only "INTRA" (any case) marks an intraday position; every other value, blank
            ' included, becomes "CNC" with cover flag "Y", so the two kinds never share a row.
            If strIntraClient.ToUpper = "INTRA" Then
                lblnIntraBool = True
                StrIsCoverOrder = "N"
                strIntraClient = "INTRA"
            Else
                lblnIntraBool = False
                StrIsCoverOrder = "Y"
                strIntraClient = "CNC"
            End If

            ' Key layout is instrument^exchange^market^segment^account^cover flag^dealer; the same
            ' text is written into the "UNIQUE IDENTIFIER" column, which is what later lookups
            ' match against.
            UniqueIdentifier.Append(strInstrument)
            UniqueIdentifier.Append("^")
            UniqueIdentifier.Append(strExchangeId)
            UniqueIdentifier.Append("^")
            UniqueIdentifier.Append(strMarketId)
            ' Snapshot of just instrument^exchange^market, taken before the rest is appended, and
            ' emitted as the "CMP IDENTIFIER" column.
            supportvalues = UniqueIdentifier.ToString
            UniqueIdentifier.Append("^")
            UniqueIdentifier.Append(strExchangeSegment)
            UniqueIdentifier.Append("^")
            UniqueIdentifier.Append(AccountId)
            UniqueIdentifier.Append("^")
            UniqueIdentifier.Append(StrIsCoverOrder)
            UniqueIdentifier.Append("^")
            UniqueIdentifier.Append(Dealer_ID)

            ' -999 marks that no unique-identifier column index is set; without it no lookup is
            ' possible, so an empty row is returned before anything else is computed.
            If mintUniqueColIndex = -999 Then
                Return ""
            End If

            ' The search runs only in the unique-identifier column, so a row is matched by its
            ' full key and not by any other cell text.
            llngItemFoundAt = ctlInheritedList.FindTextMatchInRange(UniqueIdentifier.ToString.Trim, 0, CInt(mintUniqueColIndex), True)

            If llngItemFoundAt > -1 Then

                lblnCPfound = True
                ' Each existing cell is read only when its column index is non-negative and the
                ' text is non-blank and numeric; otherwise the total stays at zero, so a missing
                ' column acts like an empty position.
                If mintBuyQtyColIndex >= 0 Then
                    rowStr = ctlInheritedList.GetItemAtNew(llngItemFoundAt, mintBuyQtyColIndex)
                    If Not String.IsNullOrWhiteSpace(rowStr) AndAlso IsNumeric(rowStr) Then
                        llngB_Q = CLng(rowStr)
                    End If
                End If

                If mintBuyValueColIndex >= 0 Then
                    rowStr = ctlInheritedList.GetItemAtNew(llngItemFoundAt, mintBuyValueColIndex)
                    If Not String.IsNullOrWhiteSpace(rowStr) AndAlso IsNumeric(rowStr) Then
                        ldblB_FV = CDbl(rowStr)
                    End If
                End If

                If mintSellQtyColIndex >= 0 Then
                    rowStr = ctlInheritedList.GetItemAtNew(llngItemFoundAt, mintSellQtyColIndex)
                    If Not String.IsNullOrWhiteSpace(rowStr) AndAlso IsNumeric(rowStr) Then
                        llngS_Q = CLng(rowStr)
                    End If
                End If

                If mintSellValueColIndex >= 0 Then
                    rowStr = ctlInheritedList.GetItemAtNew(llngItemFoundAt, mintSellValueColIndex)
                    If Not String.IsNullOrWhiteSpace(rowStr) AndAlso IsNumeric(rowStr) Then
                        ldblS_FV = CDbl(rowStr)
                    End If
                End If

                If mintAVGBuyPrcColIndex >= 0 Then
                    rowStr = ctlInheritedList.GetItemAtNew(llngItemFoundAt, mintAVGBuyPrcColIndex)
                    If Not String.IsNullOrWhiteSpace(rowStr) AndAlso IsNumeric(rowStr) Then
                        ldblB_FAVPR = CDbl(rowStr)
                    End If
                End If

                If mintAVGSellPrcColIndex >= 0 Then
                    rowStr = ctlInheritedList.GetItemAtNew(llngItemFoundAt, mintAVGSellPrcColIndex)
                    If Not String.IsNullOrWhiteSpace(rowStr) AndAlso IsNumeric(rowStr) Then
                        ldblS_FAVPR = CDbl(rowStr)
                    End If
                End If

                If mintDayNetQtyColIndex >= 0 Then
                    rowStr = ctlInheritedList.GetItemAtNew(llngItemFoundAt, mintDayNetQtyColIndex)
                    If Not String.IsNullOrWhiteSpace(rowStr) AndAlso IsNumeric(rowStr) Then
                        llngDay_NetQ = CLng(rowStr)
                    End If
                End If

                If mintDayNetValueColIndex >= 0 Then
                    rowStr = ctlInheritedList.GetItemAtNew(llngItemFoundAt, mintDayNetValueColIndex)
                    If Not String.IsNullOrWhiteSpace(rowStr) AndAlso IsNumeric(rowStr) Then
                        ldblDay_NetV = CDbl(rowStr)
                    End If
                End If

                If mintDayNetAvPrcColIndex >= 0 Then
                    rowStr = ctlInheritedList.GetItemAtNew(llngItemFoundAt, mintDayNetAvPrcColIndex)
                    If Not String.IsNullOrWhiteSpace(rowStr) AndAlso IsNumeric(rowStr) Then
                        ldblDay_NetAvPr = CDbl(rowStr)
                    End If
                End If

                ' The carry-forward cells read here replace the start-of-day seed used for new
                ' rows further down.
                If mintCFValueColIndex >= 0 Then
                    rowStr = ctlInheritedList.GetItemAtNew(llngItemFoundAt, mintCFValueColIndex)
                    If Not String.IsNullOrWhiteSpace(rowStr) AndAlso IsNumeric(rowStr) Then
                        ldblB_CFV = CDbl(rowStr)
                    End If
                End If

                If mintCFQtyColIndex >= 0 Then
                    rowStr = ctlInheritedList.GetItemAtNew(llngItemFoundAt, mintCFQtyColIndex)
                    If Not String.IsNullOrWhiteSpace(rowStr) AndAlso IsNumeric(rowStr) Then
                        llngB_CFQ = CLng(rowStr)
                    End If
                End If

            End If
            If strMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                ' Per-unit trade price, value divided by quantity, rounded to 4 places for the
                ' currency market and 2 otherwise; it becomes the average price when there are no
                ' earlier fills on that side.
                ldblVAE = FormatNumber(ldblVBE / llngContractMultiplier, 4)
            Else
                ldblVAE = FormatNumber(ldblVBE / llngContractMultiplier, 2)
            End If

            ' Day net value is signed: buys add value and sells subtract it. Example: existing
            ' 1000, sell with VBE 500 gives 500; with no existing row a sell gives -500.
            If lblnCPfound Then
                If lblnboolBuy Then
                    ldblDay_NetV = ldblVBE + ldblDay_NetV
                Else
                    ldblDay_NetV = ldblDay_NetV - ldblVBE
                End If
            Else
                If lblnboolBuy Then
                    ldblDay_NetV = ldblVBE
                Else
                    ldblDay_NetV = -ldblVBE
                End If
            End If
            ' Day net quantity follows the same signs. Example: existing 10 plus a buy of 5 gives
            ' 15; a new row selling 5 gives -5.
            If lblnCPfound Then
                If lblnboolBuy Then
                    llngActualNetQty = llngContractMultiplier + llngDay_NetQ
                Else
                    llngActualNetQty = llngDay_NetQ - llngContractMultiplier
                End If
            Else
                If lblnboolBuy Then
                    llngActualNetQty = llngContractMultiplier
                Else
                    llngActualNetQty = -llngContractMultiplier
                End If
            End If
            ' Net average is net value over net quantity, e.g. 1500 / 15 = 100.00, and zero when
            ' the net is flat, which also avoids dividing by zero. A new row simply uses the trade
            ' price.
            If lblnCPfound Then
                If llngActualNetQty = 0 Then
                    ldblDay_NetAvPr = 0
                ElseIf strMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                    ldblDay_NetAvPr = FormatNumber(CDbl(ldblDay_NetV / llngActualNetQty), 4)
                Else
                    ldblDay_NetAvPr = FormatNumber(CDbl(ldblDay_NetV / llngActualNetQty), 2)
                End If
            Else
                ldblDay_NetAvPr = ldblTradePrice
            End If

            ' Start-of-day figures are fetched for every trade, found or not, because the
            ' brought-forward columns are always re-emitted.
            objSDValues = ZALRORO.StartOfDayPositions.getSDBSQtyNAmnt(AccountId, strExchangeId, strMarketId, strInstrument, Dealer_ID, "Y")
            ' Value is sell amount minus buy amount and quantity is buy minus sell, so a long
            ' opening position has positive quantity and negative value.
            llngSODValue = objSDValues.SDSellAmount - objSDValues.SDBuyAmount
            llngSODQty = objSDValues.SDBuyQuantity - objSDValues.SDSellQuantity

            ' Average is computed only for a long opening quantity; for zero or short openings it
            ' stays 0. The value is scaled by 100 except in the currency market. Example: value
            ' -2000, qty 20, non-currency gives |-200000 / 20| = 10000.
            If llngSODQty > 0 Then
                ldblBF_AvPr = llngSODValue
                If Not strMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                    ldblBF_AvPr *= 100
                End If
                ldblBF_AvPr = System.Math.Abs(ldblBF_AvPr / llngSODQty)
            End If

            ' A new row seeds carry-forward from start of day, negating the value so it runs the
            ' same way as quantity. Example: value -2000 and qty 20 become 2000 and 20.
            If Not lblnCPfound Then
                ldblB_CFV = -llngSODValue
                llngB_CFQ = llngSODQty
            End If

            ' Carry-forward moves by the trade the same way as the day net. Example: 2000 / 20
            ' plus a buy of 5 worth 500 gives 2500 / 25, average 100.
            If lblnboolBuy Then
                ldblS_CFV = ldblB_CFV + ldblVBE
                llngS_CFQ = llngB_CFQ + llngContractMultiplier
            Else
                ldblS_CFV = ldblB_CFV - ldblVBE
                llngS_CFQ = llngB_CFQ - llngContractMultiplier
            End If

            ' A flat carry-forward quantity forces value and average to zero, so any leftover
            ' value is not shown on a closed position and no division by zero occurs.
            If llngS_CFQ = 0 Then

                ldblS_CFV = 0
                ldblCF_AvPr = 0

            Else
                ldblCF_AvPr = System.Math.Abs(ldblS_CFV / llngS_CFQ)
            End If

            strColumnText = ctlInheritedList.GetHeaderString()
            headerText = ctlInheritedList.GetColumnHeaders()
            ' Without header data the column layout is unknown, so Nothing is returned. This
            ' differs from the empty string returned by the early guard and by the error handler.
            If headerText Is Nothing OrElse strColumnText Is Nothing Then
                Return Nothing
            End If
            totalColumn = headerText.Length

            ' Row layout is "0||1|", the column count, "~", the header string, "~", then one value
            ' per header, each followed by "|".
            sbResultMessage.Append("0||1|")
            sbResultMessage.Append(totalColumn)
            sbResultMessage.Append("~")
            sbResultMessage.Append(strColumnText)
            sbResultMessage.Append("~")

            ' Values follow the list's header order, matched by trimmed upper-case caption; any
            ' caption not handled here still gets an empty value so positions stay aligned.
            For lint = 0 To headerText.Length - 1

                Select Case headerText(lint).Trim.ToUpper
                    Case "EXCHANGE"
                        sbResultMessage.Append(modMDI.gobjUtilityEMS.GetExchangeString(strExchangeId))
                    Case "SEGMENT"
                        sbResultMessage.Append(modMDI.gobjUtilityEMS.GetMarketString(strMarketId))
                    Case "CLIENT"
                        sbResultMessage.Append(pobjRecordHelper.getField(0, ComonFieldLocation.client_code))
                    Case "SYMBOL"
                        sbResultMessage.Append(pobjRecordHelper.getField(0, ComonFieldLocation.cm_scrip))
                    Case "INTRA/CNC"
                        sbResultMessage.Append(strIntraClient)
                    Case "B/F AV PR"
                        sbResultMessage.Append(ldblBF_AvPr)
                    Case "B/F QTY"
                        sbResultMessage.Append(llngSODQty)
                    Case "B/F VAL"
                        sbResultMessage.Append(llngSODValue)
                    ' On a buy merged into existing buys the average is recomputed over both.
                    ' Example: existing 10 worth 1000 plus 5 worth 500 gives 1500 / 15 = 100.00. A
                    ' sell leaves the average buy price as read from the row.
                    Case "AV B. PR"
                        If lblnboolBuy Then
                            If lblnCPfound AndAlso ldblB_FV > 0 Then
                                If strMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                    sbResultMessage.Append(FormatNumber(CDbl((ldblVBE + ldblB_FV) / (llngContractMultiplier + llngB_Q)), 4))
                                Else
                                    sbResultMessage.Append(FormatNumber(CDbl((ldblVBE + ldblB_FV) / (llngContractMultiplier + llngB_Q)), 2))
                                End If
                            Else
                                sbResultMessage.Append(ldblVAE)
                            End If
                        Else
                            sbResultMessage.Append(ldblB_FAVPR)
                        End If
                    ' Only the traded side's quantity and value grow; the other side is passed
                    ' through from the existing row, or zero for a new row.
                    Case "B. QTY"
                        If lblnboolBuy Then
                            sbResultMessage.Append(llngContractMultiplier + llngB_Q)
                        Else
                            sbResultMessage.Append(llngB_Q)
                        End If
                    Case "BUY VALUE"
                        If lblnboolBuy Then
                            If lblnCPfound Then
                                sbResultMessage.Append(ldblVBE + ldblB_FV)
                            Else
                                sbResultMessage.Append(ldblVBE)
                            End If
                        Else
                            sbResultMessage.Append(ldblB_FV)
                        End If
                    ' Mirror of the buy-price rule: a sell merged into existing sells gives (VBE +
                    ' sell value) / (quantity + sell quantity); a buy leaves the existing average
                    ' sell price.
                    Case "AV S. PR"
                        If lblnboolBuy Then
                            sbResultMessage.Append(ldblS_FAVPR)
                        Else
                            If lblnCPfound AndAlso ldblS_FV > 0 Then
                                If strMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                    sbResultMessage.Append(FormatNumber(CDbl((ldblVBE + ldblS_FV) / (llngContractMultiplier + llngS_Q)), 4))
                                Else
                                    sbResultMessage.Append(FormatNumber(CDbl((ldblVBE + ldblS_FV) / (llngContractMultiplier + llngS_Q)), 2))
                                End If
                            Else
                                sbResultMessage.Append(ldblVAE)
                            End If
                        End If
                    Case "S. QTY."
                        If lblnboolBuy Then
                            sbResultMessage.Append(llngS_Q)
                        Else
                            sbResultMessage.Append(llngContractMultiplier + llngS_Q)
                        End If
                    Case "SELL VALUE"
                        If lblnboolBuy Then
                            sbResultMessage.Append(ldblS_FV)
                        Else
                            If lblnCPfound Then
                                sbResultMessage.Append(ldblVBE + ldblS_FV)
                            Else
                                sbResultMessage.Append(ldblVBE)
                            End If
                        End If

                    Case "DAY NET QTY"
                        sbResultMessage.Append(llngActualNetQty)
                    Case "DAY NET VALUE"
                        If strMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                            sbResultMessage.Append(FormatNumber(ldblDay_NetV, 4))
                        Else
                            sbResultMessage.Append(FormatNumber(ldblDay_NetV, 2))
                        End If
                    ' Shown as an absolute value because the day net average carries the sign of a
                    ' short net position.
                    Case "DAY NET AV PR"
                        If strMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                            sbResultMessage.Append(FormatNumber(System.Math.Abs(ldblDay_NetAvPr), 4))
                        Else
                            sbResultMessage.Append(FormatNumber(System.Math.Abs(ldblDay_NetAvPr), 2))
                        End If
                    Case "C/F AV PR"
                        If strMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                            sbResultMessage.Append(FormatNumber(ldblCF_AvPr, 4))
                        Else
                            sbResultMessage.Append(FormatNumber(ldblCF_AvPr, 2))
                        End If
                    Case "C/F QTY"
                        sbResultMessage.Append(llngS_CFQ)
                    Case "C/F VAL"
                        If strMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                            sbResultMessage.Append(FormatNumber(ldblS_CFV, 4))
                        Else
                            sbResultMessage.Append(FormatNumber(ldblS_CFV, 2))
                        End If
                    ' The trade price from the broadcast is reported as the current market price.
                    Case "CMP"
                        sbResultMessage.Append(ldblCp)
                    ' Carry-forward M2M uses the carry-forward quantity and average; CInt raises
                    ' an error on a non-numeric exchange id or an out-of-range quantity, which
                    ' lands in the handler and gives an empty row.
                    Case "M2M"
                        If strMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                            sbResultMessage.Append(FormatNumber(GetM2M(CInt(strExchangeId), strMarketId, ldblCp, CInt(llngS_CFQ), ldblCF_AvPr, llngIspMkr), 4))
                        Else
                            sbResultMessage.Append(FormatNumber(GetM2M(CInt(strExchangeId), strMarketId, ldblCp, CInt(llngS_CFQ), ldblCF_AvPr, llngIspMkr), 2))
                        End If
                    ' Day M2M reuses GetM2M with the signed day net quantity and the day net
                    ' average instead of the carry-forward values.
                    Case "DAY M2M"
                        If strMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                            sbResultMessage.Append(FormatNumber(GetM2M(CInt(strExchangeId), strMarketId, ldblCp, CInt(llngActualNetQty), ldblDay_NetAvPr, llngIspMkr), 4))
                        Else
                            sbResultMessage.Append(FormatNumber(GetM2M(CInt(strExchangeId), strMarketId, ldblCp, CInt(llngActualNetQty), ldblDay_NetAvPr, llngIspMkr), 2))
                        End If
                    Case "USERID"
                        sbResultMessage.Append(AccountId)
                    Case "DEALER ID"
                        sbResultMessage.Append(Dealer_ID)
                    Case "MKT"
                        sbResultMessage.Append(strMarketId)
                    Case "TOKEN"
                        sbResultMessage.Append(strInstrument)
                    Case "CMP IDENTIFIER"
                        sbResultMessage.Append(supportvalues)
                    Case "UNIQUE IDENTIFIER"
                        sbResultMessage.Append(UniqueIdentifier.ToString)
                    Case "CLIENT NAME"
                        sbResultMessage.Append(strClientName)
                    Case Else
                        sbResultMessage.Append("")
                End Select
                sbResultMessage.Append("|")

            Next
            ' Drops the separator after the last value, so the row ends with a value rather than
            ' "|".
            If totalColumn > 0 Then
                sbResultMessage.Remove(sbResultMessage.Length - 1, 1)
            End If

        Catch Ex As Exception
            ' Any failure is logged and turned into an empty string, the same result as the
            ' missing unique-column guard, so callers cannot tell the two apart.
            Logger.WriteLog("ListNetPos_TrdWise : Error in GetListViewRecordsFromBroadcastMessageNew" & Ex.Message)
            Return ""
        End Try

        ' Reached only after the header loop completes; by then llngItemFoundAt holds the lookup
        ' result for the caller.
        Return sbResultMessage.ToString

    End Function

End Class
