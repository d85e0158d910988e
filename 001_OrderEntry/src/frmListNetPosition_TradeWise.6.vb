' Turns one trade broadcast record into a pipe-delimited row for the trade-wise net position grid.
' It builds a caret-joined key from token, exchange, market, segment, user, intra/CNC flag and
' dealer, then looks for that key in ctlInheritedList. If a row is found, its buy, sell, day-net
' and carry-forward figures are read back so the new trade is added to them. Brought-forward
' figures come from StartOfDayPositions. Output fields are filled by walking the grid's current
' headers, so the field order follows the grid's columns.
#Region " Imports "

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Text
Imports ZALRORO
Imports Utilities
Imports RecordSplitter
Imports Constants
Imports GetDataForStocks
Imports Infrastructure


#End Region

#Region "Doc Info"

'**************************************************************************************************
'* Class       : frmListNetPosition_TradeWise
'*--------------------------------------------------------------------------------------------------
'* Objective of Form: Used to view current position
'**************************************************************************************************

#End Region

Partial Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region " Class Constant Declarations "

    Private Const LVCF_ORDER As Int32 = &H20


#End Region


#Region " Variable Delarations "

#Region "Column Index"


#End Region

#End Region

#Region "Methods"
    ''' <summary>
    ''' Returns "0||1|&lt;header count&gt;~&lt;header string&gt;~" followed by one value per grid
    ''' header, joined by "|". llngItemFoundAt receives the grid row index from the key search; it
    ''' is left untouched when the method returns early at the -999 check or fails before the
    ''' search. The result is "" on any exception or missing unique column, and Nothing when the
    ''' grid gives no headers.
    ''' </summary>
    Private Function GetListViewRecordFromBroadcastMessage(ByVal pobjRecordHelper As RecordHelper, ByRef llngItemFoundAt As Long) As String

        Dim lstrListViewRecord As System.Text.StringBuilder
        Dim lstrExchange As String
        Dim lstrMarket As String
        Dim lstrToken As String
        Dim lstrSegment As String
        Dim lstrBSrno As String
        Dim lstrClientNm As String
        Dim lstrIntraCnc As String
        Dim lstrIntraCncFromDB As String
        Dim lblnIsItIntra As Boolean
        Dim lstrCmp As String
        Dim lstrAvgPrice As String
        Dim lblnIsItThere As Boolean = False
        Dim llngBuyValue As Double
        Dim llngBuyQty As Int64
        Dim lstrBuyQty As String
        Dim lstrBuyValue As String
        Dim lstrSellQty As String
        Dim lstrSellValue As String
        Dim llngSellValue As Double
        Dim lstrDayNetAvPrice As String
        Dim lstrDayNetQty As String
        Dim lstrDayNetValue As String
        Dim llngDayNetValue As Double
        Dim lstrCFQTY As String
        Dim lstrCFValue As String
        Dim larrHeaders() As String
        Dim lstrHeaderString As String
        Dim lintLengthOfHeader As Integer
        Dim lstrToReturn As New StringBuilder
        Dim lintLoopCount As Integer
        Dim llngHoldingQty As Int64
        Dim llngHoldingAmount As Double
        Dim llngSellQty As Int64
        Dim llngDayNetAmount As Double
        Dim llngDayNetQty As Int64
        Dim dblDayNetQty As Double
        Dim llngQty As Int64
        Dim llngHoldingCmpAmount As Double
        Dim llngLastTradePrice As Double
        Dim dblCMP As Double
        Dim llngSellQtyForAveragePrice As Double
        Dim dblLastTradedPrice As Double
        Dim dblAverageBuyPrice As Double
        Dim dblAverageSellPrice As Double
        Dim dblAverageAmountPerUnit As Double
        Dim llngAverageBuyRate As Double
        Dim llngAverageSellRate As Double
        Dim llngAverageAmountPerUnit As Double
        Dim lblnIsNetPosition As Boolean
        Dim lstrUser As String
        Dim lstrDealerId As String
        Dim lngToken As Int64
        Dim objStartOfDayPositions As StartOfDayPositions.SDvalues
        Dim lngSDPrice As Int64
        Dim lngSDQty As Int64
        Dim dblBfAvgPrc As Double

        ' Only some locals are initialised here; numeric values read from the grid stay at 0 when
        ' their column is absent or the cell is not numeric.
        lstrExchange = ""
        lstrMarket = ""
        lstrSegment = ""
        lstrToken = ""
        lstrDealerId = ""
        lstrIntraCnc = ""
        lstrIntraCncFromDB = ""
        lblnIsItIntra = False
        lstrListViewRecord = New System.Text.StringBuilder
        lstrClientNm = ""
        dblCMP = 0

        Try

            ' The broadcast's exchange and segment values are converted to ids through
            ' gobjUtilityEMS before they are used in the key and the lookups.
            lstrExchange = gobjUtilityEMS.GetExchangeId(pobjRecordHelper.getField(0, FIELD.EXCHANGE))

            ' The market id is derived from the segment id together with the instrument name, both
            ' taken from the same record.
            lstrMarket = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, FIELD.SEGMENT)), (pobjRecordHelper.getField(0, FIELD.INSTRUMENT_NAME)))
            lstrToken = pobjRecordHelper.getField(0, FIELD.TOKEN)

            lstrSegment = gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, FIELD.SEGMENT).Trim)

            lstrUser = pobjRecordHelper.getField(0, FIELD.USERID)

            lstrDealerId = pobjRecordHelper.getField(0, FIELD.DEALER_ID)

            lstrClientNm = pobjRecordHelper.getField(0, FIELD.CLIENT_NAME)

            ' This broadcast carries the last traded price in the AUC_FLAG field, the quantity in
            ' SIDE, the trade value in MARKET_SEGMENT_ID, the token in LASTQTY and the buy/sell
            ' flag in UACC_STATUS. If a field is not numeric, CDbl or CLng throws, the error is
            ' logged, and an empty string is returned.
            dblLastTradedPrice = CDbl(pobjRecordHelper.getField(0, FIELD.AUC_FLAG))

            llngQty = CLng(pobjRecordHelper.getField(0, FIELD.SIDE))

            llngLastTradePrice = CDbl(pobjRecordHelper.getField(0, FIELD.MARKET_SEGMENT_ID))

            lngToken = CLng(pobjRecordHelper.getField(0, FIELD.LASTQTY))

            lstrBSrno = pobjRecordHelper.getField(0, FIELD.UACC_STATUS)

            ' Only the value matching General.BUY (after trimming and upper-casing) sets
            ' lblnIsNetPosition; every other side value is handled as a sell in all the
            ' calculations below.
            If lstrBSrno.Trim.ToUpper = General.BUY Then
                lblnIsNetPosition = True
            Else
                lblnIsNetPosition = False
            End If

            ' The current market price shown in CMP and passed to GetM2M is this trade's price,
            ' not a separately fetched quote.
            dblCMP = dblLastTradedPrice

            lstrIntraCncFromDB = pobjRecordHelper.getField(0, FIELD.INTRA_CNC)
            ' An INTRA record becomes "N" in the key and "INTRA" on screen; any other value,
            ' including an empty one, becomes "Y" and "CNC".
            If lstrIntraCncFromDB.ToUpper = "INTRA" Then
                lblnIsItIntra = True
                lstrIntraCnc = "N"
                lstrIntraCncFromDB = "INTRA"
            Else
                lblnIsItIntra = False
                lstrIntraCnc = "Y"
                lstrIntraCncFromDB = "CNC"
            End If

            ' For example, token 500, exchange 1, market 2, segment 3, user U1, intra and dealer
            ' D1 give "500^1^2" for lstrCmp and "500^1^2^3^U1^N^D1" for the full key.
            lstrListViewRecord.Append(lstrToken)
            lstrListViewRecord.Append("^")
            lstrListViewRecord.Append(lstrExchange)
            lstrListViewRecord.Append("^")
            lstrListViewRecord.Append(lstrMarket)

            lstrCmp = lstrListViewRecord.ToString

            lstrListViewRecord.Append("^")
            lstrListViewRecord.Append(lstrSegment)
            lstrListViewRecord.Append("^")
            lstrListViewRecord.Append(lstrUser)
            lstrListViewRecord.Append("^")
            lstrListViewRecord.Append(lstrIntraCnc)
            lstrListViewRecord.Append("^")
            lstrListViewRecord.Append(lstrDealerId)


            ' -999 marks that the unique-identifier column was not located, so there is no way to
            ' match an existing row and nothing is returned.
            If mintUniqueColIndex = -999 Then
                Return ""
            End If
            ' The trimmed full key is searched for in the unique column from row 0; a result above
            ' -1 means this position already has a row in the grid.
            llngItemFoundAt = ctlInheritedList.FindTextMatchInRange(lstrListViewRecord.ToString.Trim, 0, mintUniqueColIndex, False)


            If llngItemFoundAt > -1 Then
                'Some stuff needs to be retrieved from the grid
                'and then changed
                lblnIsItThere = True

                'Get Buy qty value from grid
                If mintBuyQtyColIndex <> 0 Then
                    lstrBuyQty = ctlInheritedList.GetItemAt(llngItemFoundAt, mintBuyQtyColIndex)
                    If Not String.IsNullOrWhiteSpace(lstrBuyQty) AndAlso IsNumeric(lstrBuyQty) Then
                        llngBuyQty = CLng(lstrBuyQty)
                    End If
                End If

                'Get Buy Value from grid 
                If mintBuyValueColIndex <> 0 Then
                    lstrBuyValue = ctlInheritedList.GetItemAt(llngItemFoundAt, mintBuyValueColIndex)
                    If Not String.IsNullOrWhiteSpace(lstrBuyValue) AndAlso IsNumeric(lstrBuyValue) Then
                        llngBuyValue = CDbl(lstrBuyValue)
                    End If
                End If

                'Get Sell Qty value from grid
                If mintSellQtyColIndex <> 0 Then
                    lstrSellQty = ctlInheritedList.GetItemAt(llngItemFoundAt, mintSellQtyColIndex)
                    If Not String.IsNullOrWhiteSpace(lstrSellQty) AndAlso IsNumeric(lstrSellQty) Then
                        llngSellQty = CLng(lstrSellQty)
                    End If
                End If

                'Get Sell Value from grid 
                If mintSellValueColIndex <> 0 Then
                    lstrSellValue = ctlInheritedList.GetItemAt(llngItemFoundAt, mintSellValueColIndex)
                    If Not String.IsNullOrWhiteSpace(lstrSellValue) AndAlso IsNumeric(lstrSellValue) Then
                        llngSellValue = CDbl(lstrSellValue)
                    End If
                End If

                'Get average buy price value from grid
                If mintAVGBuyPrcColIndex <> 0 Then
                    lstrAvgPrice = ctlInheritedList.GetItemAt(llngItemFoundAt, mintAVGBuyPrcColIndex)
                    If Not String.IsNullOrWhiteSpace(lstrAvgPrice) AndAlso IsNumeric(lstrAvgPrice) Then
                        dblAverageBuyPrice = CDbl(lstrAvgPrice)
                    End If
                End If

                'Get average sell price value from grid
                If mintAVGSellPrcColIndex <> 0 Then
                    lstrAvgPrice = ctlInheritedList.GetItemAt(llngItemFoundAt, mintAVGSellPrcColIndex)
                    If Not String.IsNullOrWhiteSpace(lstrAvgPrice) AndAlso IsNumeric(lstrAvgPrice) Then
                        dblAverageSellPrice = CDbl(lstrAvgPrice)
                    End If
                End If

                'Day net Qty
                If mintDayNetQtyColIndex <> 0 Then
                    lstrDayNetQty = ctlInheritedList.GetItemAt(llngItemFoundAt, mintDayNetQtyColIndex)
                    If Not String.IsNullOrWhiteSpace(lstrDayNetQty) AndAlso IsNumeric(lstrDayNetQty) Then
                        llngDayNetQty = CLng(lstrDayNetQty)
                    End If
                End If

                'Daynet value
                If mintDayNetValueColIndex <> 0 Then
                    lstrDayNetValue = ctlInheritedList.GetItemAt(llngItemFoundAt, mintDayNetValueColIndex)
                    If Not String.IsNullOrWhiteSpace(lstrDayNetValue) AndAlso IsNumeric(lstrDayNetValue) Then
                        llngDayNetValue = CDbl(lstrDayNetValue)
                    End If
                End If

                'Day net average Price
                If mintDayNetAvPrcColIndex <> 0 Then
                    lstrDayNetAvPrice = ctlInheritedList.GetItemAt(llngItemFoundAt, mintDayNetAvPrcColIndex)
                    If Not String.IsNullOrWhiteSpace(lstrDayNetAvPrice) AndAlso IsNumeric(lstrDayNetAvPrice) Then
                        dblAverageAmountPerUnit = CDbl(lstrDayNetAvPrice)
                    End If
                End If

                ' The existing carry-forward value and quantity feed the C/F recalculation below;
                ' when no row exists they are replaced by start-of-day figures instead.
                If mintCFValueColIndex <> 0 Then
                    lstrCFValue = ctlInheritedList.GetItemAt(llngItemFoundAt, mintCFValueColIndex)
                    If Not String.IsNullOrWhiteSpace(lstrCFValue) AndAlso IsNumeric(lstrCFValue) Then
                        llngHoldingAmount = CDbl(lstrCFValue)
                    End If
                End If

                If mintCFQtyColIndex <> 0 Then
                    lstrCFQTY = ctlInheritedList.GetItemAt(llngItemFoundAt, mintCFQtyColIndex)
                    If Not String.IsNullOrWhiteSpace(lstrCFQTY) AndAlso IsNumeric(lstrCFQTY) Then
                        llngHoldingQty = CLng(lstrCFQTY)
                    End If
                End If

            End If

            ' The per-trade average is the trade value divided by the quantity, rounded to 4
            ' places for currency and 2 otherwise; for example, value 10050 over 100 gives 100.5.
            ' A zero quantity leaves the rate at 0.
            If Not llngQty = 0 Then
                If lstrMarket = General.MKT_CURRENCY_VALUE Then
                    llngAverageBuyRate = FormatNumber(llngLastTradePrice / llngQty, 4)
                Else
                    llngAverageBuyRate = FormatNumber(llngLastTradePrice / llngQty, 2)
                End If
            End If

            ' Day net value is signed: buys add the trade value and sells subtract it. For
            ' example, an existing day net value of 5000 and a sell worth 2000 give 3000; with no
            ' row, a sell alone gives -2000.
            If lblnIsItThere Then
                If lblnIsNetPosition Then
                    llngDayNetAmount = llngLastTradePrice + llngDayNetValue
                Else
                    llngDayNetAmount = llngDayNetValue - llngLastTradePrice
                End If
            Else
                If lblnIsNetPosition Then
                    llngDayNetAmount = llngLastTradePrice
                Else
                    llngDayNetAmount = -llngLastTradePrice
                End If
            End If

            ' Day net quantity follows the same sign rule, so buys push it positive and sells push
            ' it negative.
            If lblnIsItThere Then
                If lblnIsNetPosition Then
                    dblDayNetQty = llngQty + llngDayNetQty
                Else
                    dblDayNetQty = llngDayNetQty - llngQty
                End If
            Else
                If lblnIsNetPosition Then
                    dblDayNetQty = llngQty
                Else
                    dblDayNetQty = -llngQty
                End If
            End If

            ' For an existing row the day average is amount divided by quantity, e.g. -3000 over
            ' -30 gives 100; a zero quantity yields 0 instead of dividing. A new row simply takes
            ' the traded price.
            If lblnIsItThere Then
                If Not dblDayNetQty = 0 Then
                    If lstrMarket = General.MKT_CURRENCY_VALUE Then
                        llngAverageAmountPerUnit = FormatNumber(CDbl(llngDayNetAmount / dblDayNetQty), 4)
                    Else
                        llngAverageAmountPerUnit = FormatNumber(CDbl(llngDayNetAmount / dblDayNetQty), 2)
                    End If
                Else
                    llngAverageAmountPerUnit = 0
                End If
            Else
                llngAverageAmountPerUnit = dblLastTradedPrice
            End If


            ' Start-of-day buy and sell quantities and amounts for the same user, exchange,
            ' market, token and dealer give the brought-forward columns.
            objStartOfDayPositions = StartOfDayPositions.getSDBSQtyNAmnt(lstrUser, lstrExchange, lstrMarket, lstrToken, lstrDealerId, "Y")

            ' Brought-forward value is sell amount minus buy amount, so a net purchase shows as
            ' negative; quantity is buy minus sell, so a net purchase is positive.
            lngSDPrice = objStartOfDayPositions.SDSellAmount - objStartOfDayPositions.SDBuyAmount
            lngSDQty = objStartOfDayPositions.SDBuyQuantity - objStartOfDayPositions.SDSellQuantity

            ' A brought-forward average is computed only for a positive net quantity; otherwise it
            ' stays 0. Non-currency markets scale the value by 100 first, so sell 0 and buy 50000
            ' on quantity 100 give |-50000 × 100 / 100| = 50000.
            If lngSDQty > 0 Then
                dblBfAvgPrc = lngSDPrice
                If lstrMarket <> General.MKT_CURRENCY_VALUE Then
                    dblBfAvgPrc = dblBfAvgPrc * 100
                End If
                dblBfAvgPrc = Math.Abs(dblBfAvgPrc / lngSDQty)
            End If

            ' Without a grid row, carry-forward starts from the start-of-day position, with the
            ' value negated so a net purchase becomes positive like the quantity.
            If Not lblnIsItThere Then
                llngHoldingAmount = -lngSDPrice
                llngHoldingQty = lngSDQty
            End If

            ' The trade is added to (buy) or subtracted from (sell) the carry-forward value and
            ' quantity. For example, 100 held for 50000 plus a buy of 10 worth 1000 gives 51000
            ' over 110, an average near 463.64.
            If lblnIsNetPosition Then
                llngHoldingCmpAmount = llngHoldingAmount + llngLastTradePrice
                llngSellQtyForAveragePrice = llngHoldingQty + llngQty
            Else
                llngHoldingCmpAmount = llngHoldingAmount - llngLastTradePrice
                llngSellQtyForAveragePrice = llngHoldingQty - llngQty
            End If

            ' A flat carry-forward quantity zeroes both the value and the average, which also
            ' avoids dividing by zero.
            If llngSellQtyForAveragePrice = 0 Then
                llngHoldingCmpAmount = 0
                llngAverageSellRate = 0
            Else
                llngAverageSellRate = CDbl(llngHoldingCmpAmount / llngSellQtyForAveragePrice)
            End If

            ' The header string and array describe the grid's current columns; if either is
            ' missing the method returns Nothing rather than "", so callers see two different
            ' failure results.
            lstrHeaderString = ctlInheritedList.GetHeaderString
            larrHeaders = ctlInheritedList.GetColumnHeaders()

            If larrHeaders Is Nothing OrElse lstrHeaderString Is Nothing Then
                Return Nothing
            End If
            lintLengthOfHeader = larrHeaders.Length

            ' With three headers the prefix reads "0||1|3~", then the header string, then "~"
            ' before the values.
            lstrToReturn.Append("0||1|")
            lstrToReturn.Append(lintLengthOfHeader)

            lstrToReturn.Append("~")
            lstrToReturn.Append(lstrHeaderString)
            lstrToReturn.Append("~")

            ' Headers are compared trimmed and upper-cased. Any header not listed still gets an
            ' empty field, so the number of values always equals the number of headers.
            For lintLoopCount = 0 To larrHeaders.Length - 1
                Select Case larrHeaders(lintLoopCount).Trim.ToUpper
                    Case "EXCHANGE"
                        lstrToReturn.Append(gobjUtilityEMS.GetExchangeString(lstrExchange))

                    Case "SEGMENT"
                        lstrToReturn.Append(gobjUtilityEMS.GetMarketString(lstrMarket))

                    Case "CLIENT"
                        lstrToReturn.Append(pobjRecordHelper.getField(0, FIELD.COLUMNS))

                    Case "SYMBOL"
                        lstrToReturn.Append(pobjRecordHelper.getField(0, FIELD.INSTRUMENT_IDENTIFIER))

                    Case "INTRA/CNC"
                        lstrToReturn.Append(lstrIntraCncFromDB)

                    Case "B/F AV PR"
                        lstrToReturn.Append(dblBfAvgPrc)

                    Case "B/F QTY"
                        lstrToReturn.Append(lngSDQty)

                    Case "B/F VAL"
                        lstrToReturn.Append(lngSDPrice)

                    ' For a buy on an existing row with a positive buy value, the average is
                    ' recomputed over the combined value and quantity. For example, 100 held for
                    ' 10000 plus a new 50 for 5250 gives 15250 / 150 = 101.67. Otherwise the
                    ' per-trade rate is used; sells keep the grid's previous average buy price.
                    Case "AV B. PR"
                        If lblnIsNetPosition Then
                            If lblnIsItThere AndAlso (llngBuyValue > 0) Then
                                If lstrMarket = General.MKT_CURRENCY_VALUE Then
                                    lstrToReturn.Append(FormatNumber(CDbl((llngLastTradePrice + llngBuyValue) / (llngQty + llngBuyQty)), 4))
                                Else
                                    lstrToReturn.Append(FormatNumber(CDbl((llngLastTradePrice + llngBuyValue) / (llngQty + llngBuyQty)), 2))
                                End If
                            Else
                                lstrToReturn.Append(llngAverageBuyRate)
                            End If
                        Else
                            lstrToReturn.Append(dblAverageBuyPrice)
                        End If

                    ' Only buys add this trade's quantity to the buy total; a sell passes the
                    ' grid's previous buy quantity through unchanged.
                    Case "B. QTY"
                        If lblnIsNetPosition Then
                            lstrToReturn.Append(llngQty + llngBuyQty)
                        Else
                            lstrToReturn.Append(llngBuyQty)
                        End If

                    Case "BUY VALUE"
                        If lblnIsNetPosition Then
                            If lblnIsItThere Then
                                lstrToReturn.Append(llngLastTradePrice + llngBuyValue)
                            Else
                                lstrToReturn.Append(llngLastTradePrice)
                            End If
                        Else
                            lstrToReturn.Append(llngBuyValue)
                        End If

                    ' Mirrors the buy average: sells recompute over combined value and quantity
                    ' when a previous sell value exists. Otherwise they fall back to
                    ' llngAverageBuyRate, which holds this trade's own value divided by its
                    ' quantity.
                    Case "AV S. PR"
                        If lblnIsNetPosition Then
                            lstrToReturn.Append(dblAverageSellPrice)
                        Else
                            If lblnIsItThere AndAlso (llngSellValue > 0) Then
                                If lstrMarket = General.MKT_CURRENCY_VALUE Then
                                    lstrToReturn.Append(FormatNumber(CDbl((llngLastTradePrice + llngSellValue) / (llngQty + llngSellQty)), 4))
                                Else
                                    lstrToReturn.Append(FormatNumber(CDbl((llngLastTradePrice + llngSellValue) / (llngQty + llngSellQty)), 2))
                                End If
                            Else
                                lstrToReturn.Append(llngAverageBuyRate)
                            End If

                        End If

                    Case "S. QTY."
                        If lblnIsNetPosition Then
                            lstrToReturn.Append(llngSellQty)
                        Else
                            lstrToReturn.Append(llngQty + llngSellQty)
                        End If


                    ' A sell adds its value to the previous sell value, or stands alone when no
                    ' row was found; buys leave the grid's sell value as it was.
                    Case "SELL VALUE"
                        If lblnIsNetPosition Then
                            lstrToReturn.Append(llngSellValue)
                        Else
                            If lblnIsItThere Then
                                lstrToReturn.Append(llngLastTradePrice + llngSellValue)
                            Else
                                lstrToReturn.Append(llngLastTradePrice)
                            End If
                        End If
                    Case "DAY NET QTY"
                        lstrToReturn.Append(dblDayNetQty)
                    Case "DAY NET VALUE"
                        If lstrMarket = General.MKT_CURRENCY_VALUE Then
                            lstrToReturn.Append(FormatNumber(llngDayNetAmount, 4))
                        Else
                            lstrToReturn.Append(FormatNumber(llngDayNetAmount, 2))
                        End If
                    ' The day average is shown as an absolute value, because a net short gives a
                    ' positive amount-over-quantity but the amount alone can be negative.
                    Case "DAY NET AV PR"
                        If lstrMarket = General.MKT_CURRENCY_VALUE Then
                            lstrToReturn.Append(FormatNumber(Math.Abs(llngAverageAmountPerUnit), 4))
                        Else
                            lstrToReturn.Append(FormatNumber(Math.Abs(llngAverageAmountPerUnit), 2))
                        End If

                    ' C/F figures come from the carry-forward step above and are rounded to 4
                    ' places for currency markets and 2 for the rest, like the other money
                    ' columns.
                    Case "C/F AV PR"
                        If lstrMarket = General.MKT_CURRENCY_VALUE Then
                            lstrToReturn.Append(FormatNumber(llngAverageSellRate, 4))
                        Else
                            lstrToReturn.Append(FormatNumber(llngAverageSellRate, 2))
                        End If

                    Case "C/F QTY"
                        lstrToReturn.Append(llngSellQtyForAveragePrice)

                    Case "C/F VAL"
                        If lstrMarket = General.MKT_CURRENCY_VALUE Then
                            lstrToReturn.Append(FormatNumber(CDbl(llngHoldingCmpAmount), 4))
                        Else
                            lstrToReturn.Append(FormatNumber(CDbl(llngHoldingCmpAmount), 2))
                        End If

                    ' CMP is appended as the raw traded price, without the market-dependent
                    ' rounding used elsewhere.
                    Case "CMP"
                        lstrToReturn.Append(CDbl(dblCMP))
                    ' M2M uses the carry-forward quantity and average, while DAY M2M uses the day
                    ' net quantity and day average; both pass the traded price as the current
                    ' price.
                    Case "M2M"
                        If lstrMarket = General.MKT_CURRENCY_VALUE Then
                            lstrToReturn.Append(FormatNumber(GetM2M(lstrExchange, lstrMarket, CDbl(dblCMP), llngSellQtyForAveragePrice, llngAverageSellRate, lngToken), 4))
                        Else
                            lstrToReturn.Append(FormatNumber(GetM2M(lstrExchange, lstrMarket, CDbl(dblCMP), llngSellQtyForAveragePrice, llngAverageSellRate, lngToken), 2))
                        End If

                    Case "DAY M2M"
                        If lstrMarket = General.MKT_CURRENCY_VALUE Then
                            lstrToReturn.Append(FormatNumber(GetM2M(lstrExchange, lstrMarket, CDbl(dblCMP), dblDayNetQty, llngAverageAmountPerUnit, lngToken), 4))
                        Else
                            lstrToReturn.Append(FormatNumber(GetM2M(lstrExchange, lstrMarket, CDbl(dblCMP), dblDayNetQty, llngAverageAmountPerUnit, lngToken), 2))
                        End If

                    Case "USERID"
                        lstrToReturn.Append(lstrUser)
                    Case "DEALER ID"
                        lstrToReturn.Append(lstrDealerId)
                    Case "MKT"
                        lstrToReturn.Append(lstrMarket)

                    Case "TOKEN"
                        lstrToReturn.Append(lstrToken)

                    ' CMP IDENTIFIER holds the short token^exchange^market key, and UNIQUE
                    ' IDENTIFIER holds the same full key that was searched for in the unique
                    ' column.
                    Case "CMP IDENTIFIER"
                        lstrToReturn.Append(lstrCmp)

                    Case "UNIQUE IDENTIFIER"
                        lstrToReturn.Append(lstrListViewRecord.ToString)
                    Case "CLIENT NAME"
                        lstrToReturn.Append(lstrClientNm)
                    Case Else
                        lstrToReturn.Append("")
                End Select
                lstrToReturn.Append("|")
            Next

            ' Each field is followed by "|", so the last one is stripped; with no headers the loop
            ' adds nothing and there is nothing to remove.
            If lintLengthOfHeader > 0 Then
                lstrToReturn.Remove(lstrToReturn.Length - 1, 1)
            End If


        Catch ex As Exception
            ' Any failure, such as a non-numeric broadcast field in CDbl or CLng, is logged with
            ' its message and gives an empty row.
            Logger.WriteLog("ListNetPos_TrdWise: Error in GetListViewRecordsFromBroadcastMessage" & ex.Message)
            Return ""
        End Try
        Return lstrToReturn.ToString

    End Function


#End Region


End Class
