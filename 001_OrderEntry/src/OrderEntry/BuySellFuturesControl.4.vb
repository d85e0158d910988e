' Copies what the user entered on the futures buy/sell form into the shared order object
' mobjOrderEntry. Modes 1 and 3 copy the full set of contract, quantity, price, validity, client
' and book-type fields. Mode 2 copies only the fields that can change on an existing order, and
' any other mode leaves the object untouched. For NSE and NCDEX orders with a protection
' percentage, a market or zero price is replaced by a price built from the best ask, bid or last
' traded price, moved by that percentage and trimmed against the contract tick. Contract details
' are looked up only when the order lacks them, and the last traded price is refreshed from the
' market-by-price cache when the cache holds the order's key.
Option Explicit On

Imports System.Data.OleDb
Imports Utilities
Imports OrderEntry.OrderEntryCommon
Imports System.Delegate
Imports System.Math
Imports Constants
Imports Constants.General


Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits OrderEntry.BuySellControlBase
    Implements IBuySellControl

#Region " Save data to object "

    ''' <summary>
    ''' Reads the form controls and writes their values to mobjOrderEntry; it returns nothing and
    ''' reports no failure. In modify mode it can stop part-way when the user declines a participant
    ''' code change, which leaves the object partly updated.
    ''' </summary>
    Private Sub SetValuesFromControl()

        Dim strDefaultPrice As String = 0
        Dim dblTempPrice As Double = 0
        Dim dblProcPerc As Double = 0
        Dim lngFlag As Integer

        Dim objContract As ContractBase

        ' lngFlag folds the new-order modes 1 and 3 into one path. Mode 2 is handled by the ElseIf
        ' further down, and any other mode value skips both paths.
        If (mobjOrderEntry.Mode = 1 Or mobjOrderEntry.Mode = 3) Then
            lngFlag = 1
        Else
            lngFlag = 0
        End If
        If (lngFlag = 1) Then
            mobjOrderEntry.Exchange = cboExchange.Text
            mobjOrderEntry.InstrumentName = ctlContractSelector.InstrumentName
            ' A blank or whitespace symbol clears both Symbol and Name, so a name from an earlier
            ' contract does not remain on the order.
            If Not ctlContractSelector.Symbol Is Nothing AndAlso ctlContractSelector.Symbol.Trim() <> "" Then
                mobjOrderEntry.Symbol = ctlContractSelector.Symbol
                mobjOrderEntry.Name = ctlContractSelector.Name
            Else
                mobjOrderEntry.Symbol = ""
                mobjOrderEntry.Name = ""
            End If
            mobjOrderEntry.ExpiryDate = ctlContractSelector.ExpiryDate
            mobjOrderEntry.StrikePrice = ctlContractSelector.DisplayStrikePrice
            mobjOrderEntry.OptionType = ctlContractSelector.OptionType

            ' Volumes are stored as trimmed text, and this method does no numeric check on them.
            mobjOrderEntry.Volume = txtVolume.Text.Trim
            mobjOrderEntry.DisclosedVolume = txtDisclosedVolume.Text.Trim

            ' ContractInfo is fetched only when the order has none, so an order that already
            ' carries contract details keeps them even if the selector has changed. The lookup
            ' uses the exchange ID derived from the Exchange text set just above, so that
            ' assignment must come first.
            If mobjOrderEntry.ContractInfo Is Nothing Then
                objContract = GetContractBasedOnExchange(ctlContractSelector, modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange))
                mobjOrderEntry.ContractInfo = objContract
            End If

            ' The price text is stored as typed. For NSE and NCDEX orders with a protection
            ' percentage it may be replaced further down.
            mobjOrderEntry.Price = txtPrice.Text.Trim
            mobjOrderEntry.TriggerPrice = txtTriggerPrice.Text.Trim()

            ' The LTP table is keyed with "-" where the order key has "^", its prices in 1/10,000 of a
            ' rupee (currency 1/1,000,000). When no entry exists, LTP keeps its previous value.
            If Not ZALRORO.CurrentMarketByPrice.mobjLTPDataHash Is Nothing Then
                If ZALRORO.CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(mobjOrderEntry.Key.Replace("^", "-")) Then
                    mobjOrderEntry.LTP = ZALRORO.CurrentMarketByPrice.mobjLTPDataHash(mobjOrderEntry.Key.Replace("^", "-")).LTP / If(mobjOrderEntry.MarketID = General.MKT_CURRENCY_VALUE, 1000000, 10000)
                End If
            End If
            mobjOrderEntry.ProtectionPercentage = txtProcPerc.Text.Trim()

            ' A blank box leaves the percentage at 0. A value above 100 is treated as 0, which
            ' turns off the derived price, although the raw text is still kept in
            ' ProtectionPercentage.
            If Not String.IsNullOrEmpty(txtProcPerc.Text.Trim()) Then
                dblProcPerc = CDbl(txtProcPerc.Text.Trim())
                If dblProcPerc > 100 Then
                    dblProcPerc = 0
                End If
            End If

            ' Price derivation runs only for NSE and NCDEX orders with a positive percentage, and
            ' only when the order is a market order or the price box holds no real price: empty, a
            ' zero in one of the listed formats, or "/". Any other typed price is kept. NCDEX
            ' orders outside the currency market always use the two-decimal branch, because the
            ' four-decimal commodities branch also requires NSE.
            If (mobjOrderEntry.Exchange = General.EX_NSE OrElse mobjOrderEntry.Exchange = General.EX_NCDEX) AndAlso dblProcPerc > 0 Then
                'This below mentioned condition is to set the price  in the price text box based on the book type
                If cboBookType.Text = General.ORDER_TYPE_MKT OrElse txtPrice.Text = "0" OrElse txtPrice.Text = "0.00" OrElse txtPrice.Text = "0.0000" OrElse txtPrice.Text = "" OrElse txtPrice.Text.Trim() = "/" Then
                    ' For a buy, the reference is the best ask, then the best bid, then the LTP,
                    ' whichever is positive first. When ContractInfo.NegativeFlag is "2", the ask
                    ' is accepted whatever its value, so the later sources are never tried. A
                    ' non-positive ask then leaves dblTempPrice at or below 0, and no price is
                    ' derived.
                    If mobjOrderEntry.BuySellIndicator = General.BUY.ToUpper() Then
                        If gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 OrElse (gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) <= 0 AndAlso Not mobjOrderEntry.ContractInfo Is Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                            dblTempPrice = gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                        ElseIf gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 OrElse (gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) <= 0 AndAlso Not mobjOrderEntry.ContractInfo Is Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                            dblTempPrice = gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                        ElseIf gfrmMDIMain.GetLTPFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 OrElse (gfrmMDIMain.GetLTPFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) <= 0 AndAlso Not mobjOrderEntry.ContractInfo Is Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                            dblTempPrice = gfrmMDIMain.GetLTPFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                        End If
                        ' Currency contracts: the protection offset is the percentage of the
                        ' reference price, rounded to 4 places. Its remainder against the tick is
                        ' scaled back by 10^7, matching the 7 passed to ShiftDecimalInText. The
                        ' result is reference plus offset. Example: 75.25 at 2% gives an offset
                        ' of 1.505.
                        If mobjOrderEntry.MarketID = MKT_CURRENCY_VALUE Then
                            ' A reference of 0 or less, including the case where no source was
                            ' positive, skips the derivation, and Price keeps the text copied from
                            ' txtPrice.
                            If dblTempPrice > 0 Then
                                Dim dblAddVal As Double
                                Dim dblRem As Double
                                Dim dblTickSize As Long
                                dblAddVal = ((dblTempPrice / 100) * dblProcPerc)
                                dblAddVal = Math.Round(dblAddVal, 4)
                                dblTickSize = mobjOrderEntry.ContractInfo.TickSize
                                dblRem = CLng(UtilityValidateChar.ShiftDecimalInText(CStr(dblAddVal), 7)) Mod dblTickSize
                                ' With a positive tick, Mod gives a remainder below the tick. A
                                ' positive offset is therefore moved down by that remainder to the
                                ' tick multiple beneath it.
                                If dblRem <> 0 Then
                                    If dblRem >= dblTickSize Then
                                        dblAddVal = dblAddVal + (dblRem / 10000000)
                                    Else
                                        dblAddVal = dblAddVal - (dblRem / 10000000)
                                    End If
                                End If
                                ' Buy adds the offset to the reference price; sell subtracts it.
                                ' The derived price replaces the one copied from txtPrice earlier
                                ' in this method.
                                strDefaultPrice = CStr(dblTempPrice + dblAddVal)
                                mobjOrderEntry.Price = strDefaultPrice
                            End If
                        ElseIf mobjOrderEntry.Exchange = General.EX_NSE AndAlso mobjOrderEntry.MarketID = MKT_COMMODITIES_VALUE Then
                            ' NSE commodities keep 4 decimals and use a scale of 10,000. Example:
                            ' a reference of 1234.5 at 1% gives 12.345. If that shifts to 123450
                            ' and the tick is 100, the remainder 50 is taken off as 0.005, so the
                            ' offset becomes 12.34 and the buy price 1246.84.
                            If dblTempPrice > 0 Then
                                Dim dblAddVal As Double
                                Dim dblRem As Double
                                Dim dblTickSize As Long
                                dblAddVal = ((dblTempPrice / 100) * dblProcPerc)
                                dblAddVal = Math.Round(dblAddVal, 4)
                                dblTickSize = mobjOrderEntry.ContractInfo.TickSize
                                dblRem = CLng(UtilityValidateChar.ShiftDecimalInText(CStr(dblAddVal), 4)) Mod dblTickSize
                                If dblRem <> 0 Then
                                    If dblRem >= dblTickSize Then
                                        dblAddVal = dblAddVal + (dblRem / 10000)
                                    Else
                                        dblAddVal = dblAddVal - (dblRem / 10000)
                                    End If
                                End If
                                strDefaultPrice = CStr(dblTempPrice + dblAddVal)
                                mobjOrderEntry.Price = strDefaultPrice
                            End If

                        Else
                            ' Other markets round the offset to 2 places and use a scale of 100.
                            ' Example: a reference of 1003 at 1% gives 10.03. If that shifts to
                            ' 1003 and the tick is 5, the remainder 3 is subtracted, so the offset
                            ' becomes 10.00 and the price 1013.
                            If dblTempPrice > 0 Then
                                Dim dblAddVal As Double
                                Dim dblRem As Double
                                Dim dblTickSize As Long
                                dblAddVal = ((dblTempPrice / 100) * dblProcPerc)
                                dblAddVal = Math.Round(dblAddVal, 2)
                                dblTickSize = mobjOrderEntry.ContractInfo.TickSize
                                dblRem = CLng(UtilityValidateChar.ShiftDecimalInText(CStr(dblAddVal), 2)) Mod dblTickSize
                                If dblRem <> 0 Then
                                    ' Ticks of 5 or less compare the remainder with 5 rather than
                                    ' with the tick, and larger ticks compare it with the tick. In
                                    ' both cases a remainder under the threshold is subtracted
                                    ' from the offset.
                                    If dblTickSize <= 5 Then
                                        If dblRem >= 5 Then
                                            dblAddVal = dblAddVal + (dblRem / 100)
                                        Else
                                            dblAddVal = dblAddVal - (dblRem / 100)
                                        End If
                                    Else
                                        If dblRem >= dblTickSize Then
                                            dblAddVal = dblAddVal + (dblRem / 100)
                                        Else
                                            dblAddVal = dblAddVal - (dblRem / 100)
                                        End If
                                    End If
                                End If
                                strDefaultPrice = CStr(dblTempPrice + dblAddVal)
                                mobjOrderEntry.Price = strDefaultPrice
                            End If


                        End If
                    Else

                        ' For a sell the search order is reversed: best bid first, then best ask,
                        ' then LTP. The same NegativeFlag rule applies, so the first lookup wins
                        ' whatever its value.
                        If gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 OrElse (gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) <= 0 AndAlso Not mobjOrderEntry.ContractInfo Is Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                            dblTempPrice = gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                        ElseIf gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 OrElse (gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) <= 0 AndAlso Not mobjOrderEntry.ContractInfo Is Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                            dblTempPrice = gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                        ElseIf gfrmMDIMain.GetLTPFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 OrElse (gfrmMDIMain.GetLTPFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) <= 0 AndAlso Not mobjOrderEntry.ContractInfo Is Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                            dblTempPrice = gfrmMDIMain.GetLTPFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                        End If

                        ' The three sell branches repeat the rounding, shifting and tick trimming
                        ' of the matching buy branches. They differ only in the sign of the final
                        ' step.
                        If mobjOrderEntry.MarketID = MKT_CURRENCY_VALUE Then
                            If dblTempPrice > 0 Then
                                Dim dblAddVal As Double
                                Dim dblRem As Double
                                Dim dblTickSize As Long
                                dblAddVal = ((dblTempPrice / 100) * dblProcPerc)
                                dblAddVal = Math.Round(dblAddVal, 4)
                                dblTickSize = mobjOrderEntry.ContractInfo.TickSize
                                dblRem = CLng(UtilityValidateChar.ShiftDecimalInText(CStr(dblAddVal), 7)) Mod dblTickSize
                                If dblRem <> 0 Then
                                    If dblRem >= dblTickSize Then
                                        dblAddVal = dblAddVal + (dblRem / 10000000)
                                    Else
                                        dblAddVal = dblAddVal - (dblRem / 10000000)
                                    End If
                                End If
                                strDefaultPrice = CStr(dblTempPrice - dblAddVal)
                                mobjOrderEntry.Price = strDefaultPrice
                            End If
                        ElseIf mobjOrderEntry.Exchange = General.EX_NSE AndAlso mobjOrderEntry.MarketID = MKT_COMMODITIES_VALUE Then
                            If dblTempPrice > 0 Then
                                Dim dblAddVal As Double
                                Dim dblRem As Double
                                Dim dblTickSize As Long
                                dblAddVal = ((dblTempPrice / 100) * dblProcPerc)
                                dblAddVal = Math.Round(dblAddVal, 4)
                                dblTickSize = mobjOrderEntry.ContractInfo.TickSize
                                dblRem = CLng(UtilityValidateChar.ShiftDecimalInText(CStr(dblAddVal), 4)) Mod dblTickSize
                                If dblRem <> 0 Then
                                    If dblRem >= dblTickSize Then
                                        dblAddVal = dblAddVal + (dblRem / 10000)
                                    Else
                                        dblAddVal = dblAddVal - (dblRem / 10000)
                                    End If
                                End If
                                ' With the figures from the buy example, the sell price is 1234.5
                                ' minus 12.34, which gives 1222.16.
                                strDefaultPrice = CStr(dblTempPrice - dblAddVal)
                                mobjOrderEntry.Price = strDefaultPrice
                            End If
                        Else
                            If dblTempPrice > 0 Then
                                Dim dblAddVal As Double
                                Dim dblRem As Double
                                Dim dblTickSize As Long
                                dblAddVal = ((dblTempPrice / 100) * dblProcPerc)
                                dblAddVal = Math.Round(dblAddVal, 2)
                                dblTickSize = mobjOrderEntry.ContractInfo.TickSize
                                dblRem = CLng(UtilityValidateChar.ShiftDecimalInText(CStr(dblAddVal), 2)) Mod dblTickSize
                                If dblRem <> 0 Then
                                    If dblTickSize <= 5 Then
                                        If dblRem >= 5 Then
                                            dblAddVal = dblAddVal + (dblRem / 100)
                                        Else
                                            dblAddVal = dblAddVal - (dblRem / 100)
                                        End If
                                    Else
                                        If dblRem >= dblTickSize Then
                                            dblAddVal = dblAddVal + (dblRem / 100)
                                        Else
                                            dblAddVal = dblAddVal - (dblRem / 100)
                                        End If
                                    End If
                                End If
                                ' Example: a bid of 500 at 2% gives an offset of 10.00. If that
                                ' shifts to 1000 and the tick is 5, the remainder is 0, nothing is
                                ' trimmed, and the sell price becomes 490.
                                strDefaultPrice = CStr(dblTempPrice - dblAddVal)
                                mobjOrderEntry.Price = strDefaultPrice
                            End If
                        End If
                    End If
                End If
            End If


            ' When the control's text still equals the selected sub-user's detail, the sub-user's
            ' own back-office ID is stored. Any other text is stored as the back-office ID itself.
            If ctlBackOfficeId.SubUserDetail = ctlBackOfficeId.MyTextData Then
                mobjOrderEntry.BackOfficeId = ctlBackOfficeId.SubUserBackOfficeId
            Else
                mobjOrderEntry.BackOfficeId = ctlBackOfficeId.MyTextData
            End If
            mobjOrderEntry.UserId = ctlBackOfficeId.SubSelectedUserID
            ' AdminUsId records the logged-in user, while UserId is the sub-user picked in the
            ' control, so the two can differ.
            mobjOrderEntry.AdminUsId = gobjUtilityLoginDetails.UserId
            ' Derivative and currency orders clear OrderRetentionStatus and take GoodTillDate from
            ' the text box. Markets other than the three tested leave both values unchanged. The
            ' GoodTillCancel set in either branch is overwritten after these checks by the trimmed
            ' retention text.
            If mobjOrderEntry.Market.Trim().ToUpper() = MKT_DERIVATIVE.ToUpper() OrElse mobjOrderEntry.Market.Trim().ToUpper() = MKT_CURRENCY.ToUpper() Then
                mobjOrderEntry.GoodTillCancel = cboRetensionStatus.Text
                mobjOrderEntry.OrderRetentionStatus = ""
                mobjOrderEntry.GoodTillDate = txtGTD.Text.Trim
            ElseIf mobjOrderEntry.Market.Trim().ToUpper() = MKT_COMMODITIES.ToUpper() Then
                mobjOrderEntry.GoodTillCancel = cboRetensionStatus.Text
                If cboRetensionStatus.Text.Trim().ToUpper() = RETENTION_GTD.ToUpper() Then
                    ' A GTD commodities order stores the chosen date as a count of seconds from
                    ' the exchange's base date: 1970-01-01 for MCX and DGCX, 1980-01-01 for
                    ' others. Only the date part of the picker is used, so the count always covers
                    ' whole days. Example: 1980-01-02 on a 1980-based exchange gives 86400.
                    Dim strDefaultDateDifference As String = "1980-01-01"
                    If modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_MCX_VALUE.ToUpper() OrElse modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_DGCX_VALUE Then
                        strDefaultDateDifference = "1970-01-01"
                    End If
                    mobjOrderEntry.GoodTillDate = DateDiff(DateInterval.Second, CDate(strDefaultDateDifference), dtpGoodTillDate.Value.Date()).ToString()
                Else

                    mobjOrderEntry.GoodTillDate = txtGTD.Text.Trim
                End If
            End If

            ' ProClientIndicator is True only for an exact match with PRO. ClientType still stores
            ' the combo text, PRO included.
            If cboProClient.Text = PRO Then
                mobjOrderEntry.ProClientIndicator = True
            Else
                mobjOrderEntry.ProClientIndicator = False
            End If

            mobjOrderEntry.ClientType = cboProClient.Text
            mobjOrderEntry.ParticipantCode = cboCPCode.Text.Trim()
            mobjOrderEntry.GoodTillCancel = cboRetensionStatus.Text.Trim()
            ' For ZALVITRO IOC, ImmediateOrCancel stays set. OrderType is reassigned by the book-type
            ' step just below, so the book type decides its final value.
            If mobjOrderEntry.Exchange = General.EX_ZALVITRO AndAlso (cboRetensionStatus.Text = RETEN_IOC) Then
                mobjOrderEntry.ImmediateOrCancel = True
                mobjOrderEntry.OrderType = CStr(0)
            End If

            ' An OCO book type uses the fixed OCO value, and every other book type is mapped by
            ' GetOrderTypeId from its display text. BookType and OrderTypeString both keep that
            ' trimmed text.
            If cboBookType.Text = General.ORDER_TYPE_OCO Then
                mobjOrderEntry.OrderType = General.ORDER_TYPE_OCO_VALUE
            Else
                mobjOrderEntry.OrderType = GetOrderTypeId(cboBookType.Text.Trim)
            End If
            mobjOrderEntry.OrderTypeString = cboBookType.Text.Trim
            mobjOrderEntry.BookType = cboBookType.Text.Trim
            mobjOrderEntry.UserRemarks = txtUserRemarks.Text

            ' Delivery is True only for the CNC product type. Any other product, or a blank combo,
            ' gives False.
            If (cboProductType.Text = General.PRODUCT_TYPE_CNC) Then
                mobjOrderEntry.Delivery = True
            Else
                mobjOrderEntry.Delivery = False
            End If

            mobjOrderEntry.ProtectionPercentage = txtProcPerc.Text.Trim()

        ElseIf mobjOrderEntry.Mode = 2 Then
            'For Modify
            'Except for Status and Buy/ Sell Indicator, Strike Price, Option Type, all above are applicable for Modify mode
            mobjOrderEntry.Volume = txtVolume.Text.Trim
            mobjOrderEntry.DisclosedVolume = txtDisclosedVolume.Text.Trim

            ' Modify mode stores the price and trigger text as typed. The protection-based price
            ' derivation of the new-order path is not applied here.
            mobjOrderEntry.Price = txtPrice.Text.Trim
            mobjOrderEntry.TriggerPrice = txtTriggerPrice.Text.Trim()
            mobjOrderEntry.ProtectionPercentage = txtProcPerc.Text.Trim()

            If (cboProductType.Text = General.PRODUCT_TYPE_CNC) Then
                mobjOrderEntry.Delivery = True
            Else
                mobjOrderEntry.Delivery = False
            End If
            ' This is the same LTP refresh as on the new-order path, using the key already held by
            ' the order.
            If Not ZALRORO.CurrentMarketByPrice.mobjLTPDataHash Is Nothing Then
                If ZALRORO.CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(mobjOrderEntry.Key.Replace("^", "-")) Then
                    mobjOrderEntry.LTP = ZALRORO.CurrentMarketByPrice.mobjLTPDataHash(mobjOrderEntry.Key.Replace("^", "-")).LTP / If(mobjOrderEntry.MarketID = General.MKT_CURRENCY_VALUE, 1000000, 10000)
                End If
            End If

            ' Unlike the new-order path, a derivative or currency modify sets GoodTillCancel to
            ' empty here. The retention text replaces it further down, unless the user declines at
            ' the participant code prompt, in which case it stays empty.
            If mobjOrderEntry.Market.Trim().ToUpper() = MKT_DERIVATIVE.ToUpper() OrElse mobjOrderEntry.Market.Trim().ToUpper() = MKT_CURRENCY.ToUpper() Then
                mobjOrderEntry.GoodTillCancel = ""
                mobjOrderEntry.OrderRetentionStatus = ""
                mobjOrderEntry.GoodTillDate = txtGTD.Text.Trim
            ElseIf mobjOrderEntry.Market.Trim().ToUpper() = MKT_COMMODITIES.ToUpper() Then
                mobjOrderEntry.GoodTillCancel = cboRetensionStatus.Text
                If cboRetensionStatus.Text.Trim().ToUpper() = RETENTION_GTD.ToUpper() Then
                    Dim strDefaultDateDifference As String = "1980-01-01"
                    ' This is the same base-date rule as for new orders: seconds from 1970-01-01
                    ' for MCX and DGCX, and from 1980-01-01 for other exchanges.
                    If modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_MCX_VALUE OrElse modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_DGCX_VALUE Then
                        strDefaultDateDifference = "1970-01-01"
                    End If
                    mobjOrderEntry.GoodTillDate = DateDiff(DateInterval.Second, CDate(strDefaultDateDifference), dtpGoodTillDate.Value.Date()).ToString()
                Else
                    mobjOrderEntry.GoodTillDate = txtGTD.Text.Trim
                End If
            End If

            ' Contract details are looked up from the selector only when absent. The lookup uses
            ' the exchange already stored on the order, because modify mode does not copy Exchange
            ' from the combo.
            If mobjOrderEntry.ContractInfo Is Nothing Then
                objContract = GetContractBasedOnExchange(ctlContractSelector, modMDI.gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange))
                mobjOrderEntry.ContractInfo = objContract
            End If
            If cboProClient.Text = PRO Then
                mobjOrderEntry.ProClientIndicator = True
            Else
                mobjOrderEntry.ProClientIndicator = False
            End If
            ' In modify mode a PRO order stores an empty ClientType, whereas new orders store the
            ' combo text.
            If cboProClient.Text <> PRO Then
                mobjOrderEntry.ClientType = cboProClient.Text
            Else
                mobjOrderEntry.ClientType = ""
            End If
            ' An unchanged participant code is copied as is. A change from a real earlier code
            ' needs confirmation, and the default button is No. Answering No exits the Sub, so
            ' volume, price and good-till values are already copied while retention, order type,
            ' remarks and user IDs are not. When the earlier code is empty or "0", the new code is
            ' copied without confirmation.
            If mstrCPCodeInEditOrder.Trim() = cboCPCode.Text.Trim Then
                mobjOrderEntry.ParticipantCode = cboCPCode.Text.Trim()
            Else
                If mstrCPCodeInEditOrder.Trim() <> "0" AndAlso mstrCPCodeInEditOrder <> "" Then
                    Dim ans As Integer
                    Dim msg As String = ""
                    msg = "CPCode is changed from " + mstrCPCodeInEditOrder.Trim() + " to " + cboCPCode.Text.Trim() + ". Do you want to continue ?"
                    ' ans receives the DialogResult as an Integer. Only an explicit No stops here;
                    ' Yes falls through and stores the new code.
                    ans = MessageBox.Show(Me, msg, gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2)
                    If ans = DialogResult.No Then Exit Sub
                    mobjOrderEntry.ParticipantCode = cboCPCode.Text.Trim()
                Else
                    mobjOrderEntry.ParticipantCode = cboCPCode.Text.Trim()
                End If
            End If

            mobjOrderEntry.GoodTillCancel = cboRetensionStatus.Text.Trim()
            ' ImmediateOrCancel is only ever set to True here, so a non-IOC retention does not
            ' reset it. Unlike the new-order path, OrderType is not zeroed for IOC.
            If mobjOrderEntry.Exchange = General.EX_ZALVITRO AndAlso (cboRetensionStatus.Text = RETEN_IOC) Then
                mobjOrderEntry.ImmediateOrCancel = True
            End If

            ' The OCO test reads the order's stored BookType, which modify mode does not update.
            ' The non-OCO mapping and OrderTypeString use the current combo text instead.
            If mobjOrderEntry.BookType = General.ORDER_TYPE_OCO Then
                mobjOrderEntry.OrderType = General.ORDER_TYPE_OCO_VALUE
            Else
                mobjOrderEntry.OrderType = GetOrderTypeId(cboBookType.Text.Trim)
            End If
            mobjOrderEntry.OrderTypeString = cboBookType.Text.Trim
            mobjOrderEntry.UserRemarks = txtUserRemarks.Text
            ' The user IDs, like the retention, order type and remarks above, are written only
            ' when the participant code step did not exit early.
            mobjOrderEntry.UserId = ctlBackOfficeId.SubSelectedUserID
            mobjOrderEntry.AdminUsId = gobjUtilityLoginDetails.UserId

        End If

    End Sub

#End Region

End Class
End Namespace
