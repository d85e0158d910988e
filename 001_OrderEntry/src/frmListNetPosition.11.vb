' Rebuilds one net-position record from an incoming message. ReCalculateValues splits the message
' with RecordSplitter.RecordHelper and reads exchange, market, token, product code and user from
' fields of row 0. It fetches start-of-day quantities and amounts through
' ZALRORO.StartOfDayPositions and derives carry-forward, today's and average-price figures.
' Working values are kept in shared m-prefixed fields such as mlngBuyQty and mdblCFVal. The
' results are scaled, truncated and written back into the same record, which is returned. A row
' count goes back to the caller through pintTotalRecinData.
Imports Infrastructure
Imports GUI
Imports Constants.General

Partial Public Class frmListNetPosition
    Inherits cmpForm
    Implements IBaseForm

#Region "Global variable Area"

#End Region
#Region "Function to ReCalculate the values for the record when the message is recieved"


#End Region
#Region "Fucntion to Recalculate the values"
    ''' <summary>
    ''' Takes one record message and returns its splitter with derived fields written back. When
    ''' pblnCreateIntra is False, the product code in field 8 chooses which buy and sell fields are
    ''' read and how start-of-day figures apply. When it is True, the record is treated as INTRA
    ''' using fields 17 to 20.
    ''' </summary>
    Public Function ReCalculateValues(ByVal pstrMsg As String, ByVal pblnCreateIntra As Boolean, ByRef pintTotalRecinData As Int16) As RecordSplitter.RecordHelper

        clearGlobals()

        'Declare variables
        Dim dblCFApr As Double = 0
        Dim dblTDYApr As Double = 0
        Dim mlngRmQty As Long = 0
        Dim mdblBuyAvgPrice As Double = 0
        Dim mdblSellAvgPrice As Double = 0
        Dim dblTodayPL As Double = 0
        ' The record is addressed as row 0, and every read and write below uses that row with
        ' numeric field positions.
        Dim objDiv As New RecordSplitter.RecordHelper(pstrMsg)
        Try
            mintExchId = objDiv.getField(0, 3)
            mintMktId = objDiv.getField(0, 6)
            mstrTokenVal = objDiv.getField(0, 7)
            mMPCnid = objDiv.getField(0, 8)
            mstruserID = objDiv.getField(0, 4)
            mstrAdminUSID = objDiv.getField(0, 58)
            mstrSegName = objDiv.getField(0, 47)
            ' Field 47 and field 9 are replaced with display strings for the segment and the
            ' exchange. Any later reader of those fields gets text, not the raw codes.
            mstrSegName = gobjUtilityEMS.GetSegmentString(mstrSegName)
            objDiv.setField(0, 47, mstrSegName)
            objDiv.setField(0, 9, gobjUtilityEMS.GetExchangeString(mintExchId))

            ' Field 33 is divided by 10000 here and written back at the end. A raw 1234500 becomes
            ' 123.45.
            mdblPL = objDiv.getField(0, 33)
            mdblPL = mdblPL / 10000

            ' Product codes 2 to 6 fetch start-of-day figures with flag "N", and every other code
            ' uses "Y".
            If mMPCnid = 4 Or mMPCnid = 3 Or mMPCnid = 6 Or mMPCnid = 2 Or mMPCnid = 5 Then
                mSDvalue = ZALRORO.StartOfDayPositions.getSDBSQtyNAmnt(mstruserID, mintExchId, mintMktId, mstrTokenVal, mstrAdminUSID, "N")
            Else
                mSDvalue = ZALRORO.StartOfDayPositions.getSDBSQtyNAmnt(mstruserID, mintExchId, mintMktId, mstrTokenVal, mstrAdminUSID, "Y")
            End If

            ' Net start-of-day position: SD buy 100 and SD sell 40 give a net quantity of 60. A
            ' positive net means a long opening and a negative net means a short opening. The
            ' branches below subtract these nets from today's figures or add them to
            ' carry-forward.
            mSdNetAmnt = mSDvalue.SDBuyAmount - mSDvalue.SDSellAmount
            mSdNetQty = mSDvalue.SDBuyQuantity - mSDvalue.SDSellQuantity
            If Not pblnCreateIntra Then

                ' The count is reset and incremented only on this path. When pblnCreateIntra is
                ' True, whatever value the caller passed in is left as it was.
                pintTotalRecinData = 0

                Select Case mMPCnid
                    ' Codes 1 and 7 can add up to two to pintTotalRecinData. One is added when the
                    ' field 21/23 quantities or the start-of-day quantities are nonzero, which
                    ' also labels the record CNC. Another is added when the field 17/19 quantities
                    ' are nonzero. If the CNC figures were computed, the INTRA fallback is
                    ' skipped.
                    Case 1, 7
                        Dim mblnIntra As Boolean = False

                        mlngBuyQty = objDiv.getField(0, 21)
                        mlngSellQty = objDiv.getField(0, 23)
                        mdblBuyVal = objDiv.getField(0, 22)
                        mdblSellVal = objDiv.getField(0, 24)
                        mlngBuytrdlmtQty = objDiv.getField(0, 17)
                        mlngSelltrdlmtQty = objDiv.getField(0, 19)

                        If (mlngBuyQty > 0 Or mlngSellQty > 0) OrElse (mSDvalue.SDBuyQuantity > 0 Or mSDvalue.SDSellQuantity > 0) Then

                            ' Carry-forward adds the start-of-day net, while today's figures
                            ' remove it. Buy 150, sell 50 and SD net 60 give a carry-forward
                            ' quantity of 160 and a today quantity of 40.
                            mdblCFVal = (mdblBuyVal - mdblSellVal) + mSdNetAmnt
                            mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty
                            mlngTDYQty = mlngBuyQty - mlngSellQty - mSdNetQty

                            mdblTDYVal = (mdblBuyVal - mdblSellVal) - mSdNetAmnt
                            ' The remaining quantity is the part of one side not absorbed by the
                            ' opening position. A long opening of 60 with buy 150 leaves 90. The
                            ' buy average then uses only the value beyond the start-of-day amount,
                            ' and the sell average is plain value over quantity. A remaining
                            ' quantity of zero or less leaves that average at 0.
                            If mSdNetQty >= 0 Then

                                mlngRmQty = mlngBuyQty - mSdNetQty
                                If mlngRmQty > 0 Then mdblBuyAvgPrice = (mdblBuyVal - mSdNetAmnt) / mlngRmQty
                                If mlngSellQty > 0 Then mdblSellAvgPrice = mdblSellVal / mlngSellQty
                            Else
                                ' mSdNetQty is negative in this branch, so adding it takes the
                                ' start-of-day short out of the sell quantity.
                                mlngRmQty = mlngSellQty + mSdNetQty
                                If mlngRmQty > 0 Then mdblSellAvgPrice = (mdblSellVal + mSdNetAmnt) / mlngRmQty
                                If mlngBuyQty > 0 Then mdblBuyAvgPrice = mdblBuyVal / mlngBuyQty
                            End If


                            mstrDelIntra = "Y"
                            mstrDelIntraDescp = "CNC"

                            mblnIntra = True
                            pintTotalRecinData += 1

                        End If
                        If mlngBuytrdlmtQty > 0 Or mlngSelltrdlmtQty > 0 Then
                            pintTotalRecinData += 1
                        End If
                        ' This fallback runs only when neither today's quantities nor start-of-day
                        ' quantities are present. It reads fields 17 to 20 and sets carry-forward
                        ' equal to today's figures, with no start-of-day adjustment.
                        If Not mblnIntra Then

                            mlngBuyQty = objDiv.getField(0, 17)
                            mlngSellQty = objDiv.getField(0, 19)
                            mdblBuyVal = objDiv.getField(0, 18)
                            mdblSellVal = objDiv.getField(0, 20)
                            mdblCFVal = (mdblBuyVal - mdblSellVal)
                            mlngCfQty = mlngBuyQty - mlngSellQty
                            mlngTDYQty = mlngBuyQty - mlngSellQty
                            mdblTDYVal = (mdblBuyVal - mdblSellVal)

                            If mSdNetQty >= 0 Then
                                mlngRmQty = mlngBuyQty - mSdNetQty
                                If mlngRmQty > 0 Then mdblBuyAvgPrice = (mdblBuyVal - mSdNetAmnt) / mlngRmQty
                                If mlngSellQty > 0 Then mdblSellAvgPrice = mdblSellVal / mlngSellQty
                            Else
                                mlngRmQty = mlngSellQty + mSdNetQty
                                If mlngRmQty > 0 Then mdblSellAvgPrice = (mdblSellVal + mSdNetAmnt) / mlngRmQty
                                If mlngBuyQty > 0 Then mdblBuyAvgPrice = mdblBuyVal / mlngBuyQty
                            End If


                            mstrDelIntra = "N"
                            mstrDelIntraDescp = "INTRA"


                        End If
                    Case 4  'Intra Day NRI
                        mlngBuyQty = objDiv.getField(0, 21)
                        mlngSellQty = objDiv.getField(0, 23)
                        mdblBuyVal = objDiv.getField(0, 22)
                        mdblSellVal = objDiv.getField(0, 24)

                        mlngTDYQty = mlngBuyQty - mlngSellQty - mSdNetQty
                        mdblTDYVal = (mdblBuyVal - mdblSellVal) - mSdNetAmnt

                        If mSdNetQty >= 0 Then
                            mlngRmQty = mlngBuyQty - mSdNetQty
                            If mlngRmQty > 0 Then mdblBuyAvgPrice = (mdblBuyVal - mSdNetAmnt) / mlngRmQty
                            If mlngSellQty > 0 Then mdblSellAvgPrice = mdblSellVal / mlngSellQty
                        Else
                            mlngRmQty = mlngSellQty + mSdNetQty
                            If mlngRmQty > 0 Then mdblSellAvgPrice = (mdblSellVal + mSdNetAmnt) / mlngRmQty
                            If mlngBuyQty > 0 Then mdblBuyAvgPrice = mdblBuyVal / mlngBuyQty
                        End If

                        ' Averages and today's figures come from the raw totals. After that, the
                        ' start-of-day buy and sell are removed so fields 21 to 24 show only
                        ' today's part. Carry-forward adds the net back, so it equals raw buy
                        ' minus raw sell. With raw buy 150, sell 50, SD buy 100 and SD sell 40:
                        ' (50 - 10) + 60 = 100.
                        mlngBuyQty -= mSDvalue.SDBuyQuantity
                        mdblBuyVal -= mSDvalue.SDBuyAmount
                        mlngSellQty -= mSDvalue.SDSellQuantity
                        mdblSellVal -= mSDvalue.SDSellAmount

                        mdblCFVal = (mdblBuyVal - mdblSellVal) + mSdNetAmnt
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty

                        mstrDelIntra = "N"
                        mstrDelIntraDescp = "INTRA"
                    ' Codes 3 and 6 take quantities from fields 17 and 19 but values from fields
                    ' 22 and 24. The rest of the arithmetic matches code 4.
                    Case 3, 6
                        mlngBuyQty = objDiv.getField(0, 17)
                        mlngSellQty = objDiv.getField(0, 19)
                        mdblBuyVal = objDiv.getField(0, 22)
                        mdblSellVal = objDiv.getField(0, 24)

                        mlngTDYQty = mlngBuyQty - mlngSellQty - mSdNetQty
                        mdblTDYVal = (mdblBuyVal - mdblSellVal) - mSdNetAmnt

                        If mSdNetQty >= 0 Then
                            mlngRmQty = mlngBuyQty - mSdNetQty
                            If mlngRmQty > 0 Then mdblBuyAvgPrice = (mdblBuyVal - mSdNetAmnt) / mlngRmQty
                            If mlngSellQty > 0 Then mdblSellAvgPrice = mdblSellVal / mlngSellQty
                        Else
                            mlngRmQty = mlngSellQty + mSdNetQty
                            If mlngRmQty > 0 Then mdblSellAvgPrice = (mdblSellVal + mSdNetAmnt) / mlngRmQty
                            If mlngBuyQty > 0 Then mdblBuyAvgPrice = mdblBuyVal / mlngBuyQty
                        End If

                        mlngBuyQty -= mSDvalue.SDBuyQuantity
                        mdblBuyVal -= mSDvalue.SDBuyAmount
                        mlngSellQty -= mSDvalue.SDSellQuantity
                        mdblSellVal -= mSDvalue.SDSellAmount

                        mdblCFVal = (mdblBuyVal - mdblSellVal) + mSdNetAmnt
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty

                        mstrDelIntra = "N"
                        mstrDelIntraDescp = "INTRA"
                    Case 2, 5
                        mlngBuyQty = objDiv.getField(0, 17)
                        mlngSellQty = objDiv.getField(0, 19)
                        mdblBuyVal = objDiv.getField(0, 18)
                        mdblSellVal = objDiv.getField(0, 20)

                        mlngTDYQty = mlngBuyQty - mlngSellQty - mSdNetQty
                        mdblTDYVal = (mdblBuyVal - mdblSellVal) - mSdNetAmnt

                        If mSdNetQty >= 0 Then
                            mlngRmQty = mlngBuyQty - mSdNetQty
                            If mlngRmQty > 0 Then mdblBuyAvgPrice = (mdblBuyVal - mSdNetAmnt) / mlngRmQty
                            If mlngSellQty > 0 Then mdblSellAvgPrice = mdblSellVal / mlngSellQty
                        Else
                            mlngRmQty = mlngSellQty + mSdNetQty
                            If mlngRmQty > 0 Then mdblSellAvgPrice = (mdblSellVal + mSdNetAmnt) / mlngRmQty
                            If mlngBuyQty > 0 Then mdblBuyAvgPrice = mdblBuyVal / mlngBuyQty
                        End If

                        mlngBuyQty -= mSDvalue.SDBuyQuantity
                        mdblBuyVal -= mSDvalue.SDBuyAmount
                        mlngSellQty -= mSDvalue.SDSellQuantity
                        mdblSellVal -= mSDvalue.SDSellAmount

                        mdblCFVal = (mdblBuyVal - mdblSellVal) + mSdNetAmnt
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty

                        mstrDelIntra = "N"
                        mstrDelIntraDescp = "INTRA"
                    ' Codes 10, 13, 12, 11 and 14 use the same start-of-day arithmetic but label
                    ' the record CNC. Codes 10 and 13 read fields 17 to 20, code 12 reads fields
                    ' 21 to 24, and codes 11 and 14 pair field 17/19 quantities with field 22/24
                    ' values.
                    Case 10, 13
                        mlngBuyQty = objDiv.getField(0, 17)
                        mlngSellQty = objDiv.getField(0, 19)
                        mdblBuyVal = objDiv.getField(0, 18)
                        mdblSellVal = objDiv.getField(0, 20)

                        mlngTDYQty = mlngBuyQty - mlngSellQty - mSdNetQty
                        mdblTDYVal = (mdblBuyVal - mdblSellVal) - mSdNetAmnt
                        If mSdNetQty >= 0 Then
                            mlngRmQty = mlngBuyQty - mSdNetQty
                            If mlngRmQty > 0 Then mdblBuyAvgPrice = (mdblBuyVal - mSdNetAmnt) / mlngRmQty
                            If mlngSellQty > 0 Then mdblSellAvgPrice = mdblSellVal / mlngSellQty
                        Else
                            mlngRmQty = mlngSellQty + mSdNetQty
                            If mlngRmQty > 0 Then mdblSellAvgPrice = (mdblSellVal + mSdNetAmnt) / mlngRmQty
                            If mlngBuyQty > 0 Then mdblBuyAvgPrice = mdblBuyVal / mlngBuyQty
                        End If

                        mlngBuyQty -= mSDvalue.SDBuyQuantity
                        mdblBuyVal -= mSDvalue.SDBuyAmount
                        mlngSellQty -= mSDvalue.SDSellQuantity
                        mdblSellVal -= mSDvalue.SDSellAmount

                        mdblCFVal = (mdblBuyVal - mdblSellVal) + mSdNetAmnt
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty
                        mstrDelIntra = "Y"
                        mstrDelIntraDescp = "CNC"
                    Case 12

                        mlngBuyQty = objDiv.getField(0, 21)
                        mlngSellQty = objDiv.getField(0, 23)
                        mdblBuyVal = objDiv.getField(0, 22)
                        mdblSellVal = objDiv.getField(0, 24)

                        mlngTDYQty = mlngBuyQty - mlngSellQty - mSdNetQty
                        mdblTDYVal = (mdblBuyVal - mdblSellVal) - mSdNetAmnt

                        If mSdNetQty >= 0 Then
                            mlngRmQty = mlngBuyQty - mSdNetQty
                            If mlngRmQty > 0 Then mdblBuyAvgPrice = (mdblBuyVal - mSdNetAmnt) / mlngRmQty
                            If mlngSellQty > 0 Then mdblSellAvgPrice = mdblSellVal / mlngSellQty
                        Else
                            mlngRmQty = mlngSellQty + mSdNetQty
                            If mlngRmQty > 0 Then mdblSellAvgPrice = (mdblSellVal + mSdNetAmnt) / mlngRmQty
                            If mlngBuyQty > 0 Then mdblBuyAvgPrice = mdblBuyVal / mlngBuyQty
                        End If

                        mlngBuyQty -= mSDvalue.SDBuyQuantity
                        mdblBuyVal -= mSDvalue.SDBuyAmount
                        mlngSellQty -= mSDvalue.SDSellQuantity
                        mdblSellVal -= mSDvalue.SDSellAmount

                        mdblCFVal = (mdblBuyVal - mdblSellVal) + mSdNetAmnt
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty

                        mstrDelIntra = "Y"
                        mstrDelIntraDescp = "CNC"

                    Case 11, 14
                        mlngBuyQty = objDiv.getField(0, 17)
                        mlngSellQty = objDiv.getField(0, 19)
                        mdblBuyVal = objDiv.getField(0, 22)
                        mdblSellVal = objDiv.getField(0, 24)

                        mlngTDYQty = mlngBuyQty - mlngSellQty - mSdNetQty
                        mdblTDYVal = (mdblBuyVal - mdblSellVal) - mSdNetAmnt
                        If mSdNetQty >= 0 Then
                            mlngRmQty = mlngBuyQty - mSdNetQty
                            If mlngRmQty > 0 Then mdblBuyAvgPrice = (mdblBuyVal - mSdNetAmnt) / mlngRmQty
                            If mlngSellQty > 0 Then mdblSellAvgPrice = mdblSellVal / mlngSellQty
                        Else
                            mlngRmQty = mlngSellQty + mSdNetQty
                            If mlngRmQty > 0 Then mdblSellAvgPrice = (mdblSellVal + mSdNetAmnt) / mlngRmQty
                            If mlngBuyQty > 0 Then mdblBuyAvgPrice = mdblBuyVal / mlngBuyQty
                        End If

                        mlngBuyQty -= mSDvalue.SDBuyQuantity
                        mdblBuyVal -= mSDvalue.SDBuyAmount
                        mlngSellQty -= mSDvalue.SDSellQuantity
                        mdblSellVal -= mSDvalue.SDSellAmount

                        ' In this case the carry-forward value adds mSdNetAmnt, and the quantity
                        ' adds mSdNetQty.
                        mdblCFVal = (mdblBuyVal - mdblSellVal) + mSdNetAmnt
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty

                        mstrDelIntra = "Y"
                        mstrDelIntraDescp = "CNC"
                End Select
            Else

                ' With pblnCreateIntra set, the product code is ignored. Carry-forward leaves out
                ' start-of-day, today's figures still subtract it, and the buy and sell totals are
                ' not reduced.
                mlngBuyQty = objDiv.getField(0, 17)
                mlngSellQty = objDiv.getField(0, 19)
                mdblBuyVal = objDiv.getField(0, 18)
                mdblSellVal = objDiv.getField(0, 20)

                mdblCFVal = (mdblBuyVal - mdblSellVal)
                mlngCfQty = mlngBuyQty - mlngSellQty

                mlngTDYQty = mlngBuyQty - mlngSellQty - mSdNetQty

                mdblTDYVal = (mdblBuyVal - mdblSellVal) - mSdNetAmnt

                If mSdNetQty >= 0 Then
                    mlngRmQty = mlngBuyQty - mSdNetQty
                    If mlngRmQty > 0 Then mdblBuyAvgPrice = (mdblBuyVal - mSdNetAmnt) / mlngRmQty
                    If mlngSellQty > 0 Then mdblSellAvgPrice = mdblSellVal / mlngSellQty
                Else
                    mlngRmQty = mlngSellQty + mSdNetQty
                    If mlngRmQty > 0 Then mdblSellAvgPrice = (mdblSellVal + mSdNetAmnt) / mlngRmQty
                    If mlngBuyQty > 0 Then mdblBuyAvgPrice = mdblBuyVal / mlngBuyQty
                End If

                mstrDelIntra = "N"
                mstrDelIntraDescp = "INTRA"

            End If

            Dim strStldCFApr As String = ""
            Dim strStldTDYApr As String = ""

            ' Today's profit is counted on the smaller of the remaining quantity and the opposite
            ' side. Example with a long opening: remaining buy 90 and sell 50 give 50 × (sell
            ' average − buy average). With a short opening, the remaining sell quantity is
            ' compared against the buy quantity instead. Those quantities may already have
            ' start-of-day amounts removed.
            If mSdNetQty >= 0 Then
                If mlngRmQty > mlngSellQty Then
                    dblTodayPL = mlngSellQty * (mdblSellAvgPrice - mdblBuyAvgPrice)
                Else
                    dblTodayPL = mlngRmQty * (mdblSellAvgPrice - mdblBuyAvgPrice)
                End If
            Else
                If mlngRmQty > mlngBuyQty Then
                    dblTodayPL = mlngBuyQty * (mdblSellAvgPrice - mdblBuyAvgPrice)
                Else
                    dblTodayPL = mlngRmQty * (mdblSellAvgPrice - mdblBuyAvgPrice)
                End If
            End If
            mdblTDYPL = dblTodayPL


            ' Field 20 is overwritten with the CNC/INTRA description only after every branch above
            ' has finished reading it as a sell value.
            objDiv.setField(0, 25, mstrDelIntra)
            objDiv.setField(0, 20, mstrDelIntraDescp)
            ' A flat quantity forces its value to 0. The matching average therefore stays at 0
            ' instead of coming from a leftover value.
            If mlngCfQty = 0 Then
                mdblCFVal = 0
            End If
            If mlngTDYQty = 0 Then
                mdblTDYVal = 0
            End If
            mdblAvgBprice = 0
            mdblAvgSPrice = 0

            'stream calculation for the avg pricel
            mdblCfApr = 0
            ' An average is value over quantity. A short position divides a negative value by a
            ' negative quantity, so -100000 over -10 gives 10000 before scaling.
            If System.Math.Abs(mlngCfQty) <> 0 Then
                mdblCfApr = mdblCFVal / mlngCfQty
            End If
            dblCFApr = mdblCfApr
            mdblTDYApr = 0
            If System.Math.Abs(mlngTDYQty) <> 0 Then
                mdblTDYApr = mdblTDYVal / mlngTDYQty
            End If
            dblTDYApr = mdblTDYApr

            ' Field 54 supplies mlngBroadLot, the divisor applied to several average prices below.
            mlngBroadLot = objDiv.getField(0, 54)
            ' Currency records keep four decimals. MCX buy and sell values scale by 0.00001 and
            ' other exchanges by 0.0001. Carry-forward, today's value and profit scale by 0.0001
            ' on both. Averages are also divided by mlngBroadLot: buy value 5000000 becomes 500,
            ' and over quantity 10 and lot 1000 that gives 0.05.
            If mintMktId = MKT_CURRENCY_VALUE Then
                Dim strMultipLier As String
                If mintExchId = EX_MCX_VALUE Then
                    strMultipLier = "0.0001"
                    mdblBuyVal = FormatNumber(mdblBuyVal * 0.00001, 4, TriState.True)
                    mdblSellVal = FormatNumber(mdblSellVal * 0.00001, 4, TriState.True)
                Else
                    strMultipLier = "0.0001"
                    mdblBuyVal = FormatNumber(mdblBuyVal * 0.0001, 4, TriState.True)
                    mdblSellVal = FormatNumber(mdblSellVal * 0.0001, 4, TriState.True)
                End If
                mdblCFVal = FormatNumber(mdblCFVal * strMultipLier, 4, TriState.True)
                mdblTDYVal = FormatNumber(mdblTDYVal * strMultipLier, 4, TriState.True)
                mdblTDYPL = FormatNumber(dblTodayPL * strMultipLier, 4, TriState.True)
                mdblCfApr = mdblCfApr * strMultipLier / mlngBroadLot
                mdblTDYApr = mdblTDYApr * strMultipLier / mlngBroadLot

                dblCFApr = mdblCfApr
                strStldCFApr = TruncateNumber(dblCFApr, 4)

                dblTDYApr = mdblTDYApr
                strStldTDYApr = TruncateNumber(dblTDYApr, 4)
                If mdblBuyVal > 0 Then mdblAvgBprice = mdblBuyVal / mlngBuyQty / mlngBroadLot
                If mdblSellVal > 0 Then mdblAvgSPrice = mdblSellVal / mlngSellQty / mlngBroadLot
                ' For MCX, the buy and sell averages get a further 0.0001 factor on top of the
                ' 0.00001 value scaling.
                If mintExchId = EX_MCX_VALUE Then
                    mdblAvgBprice = mdblAvgBprice * CDbl("0.0001")
                    mdblAvgSPrice = mdblAvgSPrice * CDbl("0.0001")
                End If
            Else
                ' Other markets scale values, averages and profit by 0.0001 and round values to
                ' two decimals. Derivative averages are value over quantity. Other markets also
                ' divide by mlngBroadLot, and the carry-forward and today averages are divided
                ' only when their value is nonzero.
                mdblBuyVal = FormatNumber(mdblBuyVal * 0.0001, 2)
                mdblSellVal = FormatNumber(mdblSellVal * 0.0001, 2)
                mdblCfApr = dblCFApr * 0.0001
                dblCFApr = dblCFApr * 0.0001
                mdblCFVal = FormatNumber(mdblCFVal * 0.0001, 2)
                mdblTDYApr = dblTDYApr * 0.0001
                dblTDYApr = dblTDYApr * 0.0001
                mdblTDYVal = FormatNumber(mdblTDYVal * 0.0001, 2)
                mdblTDYPL = FormatNumber(dblTodayPL * 0.0001, 2)
                If mintMktId = MKT_DERIVATIVE_VALUE Then
                    If Not mdblBuyVal = 0 Then mdblAvgBprice = mdblBuyVal / mlngBuyQty
                    If Not mdblSellVal = 0 Then mdblAvgSPrice = mdblSellVal / mlngSellQty
                    strStldCFApr = TruncateNumber(dblCFApr, glnAvgPrcDec)
                    If Not mdblCFVal = 0 Then mdblCfApr = mdblCfApr
                    strStldTDYApr = TruncateNumber(dblTDYApr, glnAvgPrcDec)
                    If Not mdblTDYVal = 0 Then mdblTDYVal = mdblTDYVal
                Else
                    If Not mdblBuyVal = 0 Then mdblAvgBprice = mdblBuyVal / mlngBuyQty / mlngBroadLot
                    If Not mdblSellVal = 0 Then mdblAvgSPrice = mdblSellVal / mlngSellQty / mlngBroadLot
                    If Not mdblCFVal = 0 Then dblCFApr = dblCFApr / mlngBroadLot
                    If mintMktId = MKT_CURRENCY_VALUE Then
                        strStldCFApr = TruncateNumber(dblCFApr, 4)
                    Else
                        strStldCFApr = TruncateNumber(dblCFApr, glnAvgPrcDec)
                    End If

                    If Not mdblCFVal = 0 Then mdblCfApr = mdblCfApr / mlngBroadLot
                    If Not mdblTDYVal = 0 Then dblTDYApr = dblTDYApr / mlngBroadLot
                    If mintMktId = MKT_CURRENCY_VALUE Then
                        strStldTDYApr = TruncateNumber(dblTDYApr, 4)
                    Else
                        strStldTDYApr = TruncateNumber(dblTDYApr, glnAvgPrcDec)
                    End If

                    If Not mdblTDYVal = 0 Then mdblTDYApr = mdblTDYApr / mlngBroadLot
                End If

            End If

            ' Repo records get zero carry-forward quantity, value and average. Fields 70 to 74 for
            ' today's figures are not written for them.
            If mintMktId = MKT_REPO_VALUE Then
                objDiv.setField(0, 29, 0)
                objDiv.setField(0, 31, 0)
                objDiv.setField(0, 30, 0)
            Else
                objDiv.setField(0, 29, mlngCfQty)
                objDiv.setField(0, 31, mdblCFVal)
                objDiv.setField(0, 30, strStldCFApr)
                objDiv.setField(0, 72, mdblTDYVal)
                objDiv.setField(0, 71, strStldTDYApr)
                objDiv.setField(0, 70, mlngTDYQty)
                objDiv.setField(0, 74, mdblTDYPL)
            End If
            ' Fields 42 and 43 repeat the scaled buy and sell values that are also written to
            ' fields 22 and 24.
            objDiv.setField(0, 33, mdblPL)
            objDiv.setField(0, 21, mlngBuyQty)
            objDiv.setField(0, 22, mdblBuyVal)
            objDiv.setField(0, 23, mlngSellQty)
            objDiv.setField(0, 24, mdblSellVal)
            objDiv.setField(0, 43, mdblSellVal)
            objDiv.setField(0, 42, mdblBuyVal)

            'stream calculation for the avg pricel
            Dim mstrStldBAvgPrice As String = ""
            ' Buy and sell averages are truncated, not rounded: four decimals for currency and
            ' glnAvgPrcDec decimals otherwise.
            If mintMktId = MKT_CURRENCY_VALUE Then
                mstrStldBAvgPrice = TruncateNumber(mdblAvgBprice, 4)
            Else
                mstrStldBAvgPrice = TruncateNumber(mdblAvgBprice, glnAvgPrcDec)
            End If
            objDiv.setField(0, 10, mstrStldBAvgPrice)

            Dim mstrStldSAvgPrice As String = ""
            If mintMktId = MKT_CURRENCY_VALUE Then
                mstrStldSAvgPrice = TruncateNumber(mdblAvgSPrice, 4)
            Else
                mstrStldSAvgPrice = TruncateNumber(mdblAvgSPrice, glnAvgPrcDec)
            End If
            objDiv.setField(0, 11, mstrStldSAvgPrice)

        Catch ex As Exception
            ' The error is logged and not rethrown. The caller gets the record with only the
            ' fields that were set before the failure changed.
            Logger.WriteLog("Error in Recalculate Values" & ex.Message)
        End Try
        Return objDiv
    End Function

#End Region
End Class
