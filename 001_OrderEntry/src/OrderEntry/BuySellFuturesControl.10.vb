' Reacts to a change of order type in the futures buy/sell entry control by enabling, clearing and
' pre-filling the price, trigger price, protection percentage and disclosed volume boxes, and by
' adjusting the retention list. The handler reads shared order state from mobjOrderEntry (market,
' exchange, side, token, contract info and order preference settings) and live ask or bid quotes
' from gfrmMDIMain, then sets the form's controls from them. Steps run in a fixed order: disclosed
' volume rules first, then a branch per order type that settles the price before deciding whether
' the protection percentage may be used, and last the IOC retention entry. Prices are written as
' text at the precision of the market, or of the contract's DecimalLocator for ZALVITRO and NSE
' commodities.
Imports System
Imports System.Resources

Imports Constants
Imports Constants.General
Imports Constants.OrderConstants
Imports BusinessLogic
Imports Utilities
Imports GUI
Imports Microsoft.VisualBasic.Compatibility
Imports System.Linq

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region " Methods "
    ''' <summary>
    ''' Each branch below matches on the trimmed, upper-cased combo text, so case and surrounding
    ''' spaces do not matter. An order type with no branch of its own only gets its trigger price
    ''' box enabled.
    ''' </summary>
    Private Sub cboBookType_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBookType.SelectedValueChanged
        ' Protection percentage taken from the order preference settings. It stays 0 when that
        ' setting is blank, and 0 means no preference default is applied anywhere below.
        Dim dblDefaultProtPercInOrdSetting As Double
        ' Candidate price to pre-fill, taken from the side's best quote or the contract default
        ' price. A value of 0 counts as "nothing found" unless NegativeFlag is "2", which lets
        ' zero and negative values through.
        Dim dblLTP As Double

        ' Double buffering is set on every call, so the many control changes below repaint without
        ' flicker.
        Me.DoubleBuffered = True

        ' Re-enabled first because the market and SL-M branches disable it. Without this,
        ' switching from a market order back to a limit order would leave the price box locked.
        txtPrice.Enabled = True
        ' On NSE commodities, disclosed volume is blocked for SL and SL-M orders. It is also
        ' cleared so a stale value cannot go out with the order; other order types may use it.
        If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE AndAlso gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = MKT_COMMODITIES_VALUE Then
            'Disclosed Volume
            If cboBookType.Text.Trim().ToUpper() = ORDER_TYPE_SL.ToUpper _
                OrElse cboBookType.Text.Trim().ToUpper() = ORDER_TYPE_SLM.ToUpper Then
                txtDisclosedVolume.Text = ""
                txtDisclosedVolume.Enabled = False

            Else
                txtDisclosedVolume.Enabled = True
            End If
        Else
            ' Outside NSE commodities, NSE derivatives never allow disclosed volume, whatever the
            ' order type. Every other exchange and market combination enables it.
            If Not (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE AndAlso gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = MKT_DERIVATIVE_VALUE) Then
                txtDisclosedVolume.Enabled = True
            Else
                txtDisclosedVolume.Text = ""
                txtDisclosedVolume.Enabled = False
            End If
        End If


        dblDefaultProtPercInOrdSetting = 0
        ' Setting 21 must hold a numeric string when it is not blank, because CDbl converts it
        ' with no check. Example: "2.5" gives 2.5, and a blank leaves 0.
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(21).Trim) Then
            dblDefaultProtPercInOrdSetting = CDbl(mobjOrderEntry.OrderPrefSettings(21))
        End If
        ' The caption is reset on each call; only the OCO branch changes it to the stop price
        ' caption.
        lblTriggerPrice.Text = "Trg. Price"
        ' Validity choices are rebuilt only when lbInitialiseControls is set and Mode is not 2.
        If lbInitialiseControls AndAlso mobjOrderEntry.Mode <> 2 Then FillValidityCombo(cboExchange.Text.Trim, cboMarket.Text.Trim)

        dblLTP = 0

        ' Limit order: there is no trigger. The price is pre-filled from the market, and the
        ' protection percentage stays usable only while no price is known.
        If cboBookType.Text.Trim().ToUpper() = ORDER_TYPE_LIMIT.ToUpper Then
            'To Receive Price From Market Depth
            txtTriggerPrice.Enabled = False
            txtTriggerPrice.Text = ""
            txtProcPerc.Enabled = True
            ' The SLB market never takes a protection percentage.
            If gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = MKT_SLB_VALUE Then
                txtProcPerc.Text = ""
                txtProcPerc.Enabled = False
            ElseIf mobjOrderEntry.ContractInfo IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(mobjOrderEntry.ContractInfo.defaultProtPer) AndAlso IsNumeric(mobjOrderEntry.ContractInfo.defaultProtPer) AndAlso CDec(mobjOrderEntry.ContractInfo.defaultProtPer) <> 0 Then
                If mobjOrderEntry.ContractInfo.IsDefaultOrdSettings Then
                    txtProcPerc.Text = mobjOrderEntry.ContractInfo.defaultProtPer
                End If

            ElseIf dblDefaultProtPercInOrdSetting <> 0 Then
                ' Assigning the Double to Text converts it to its string form. For example, 2.5
                ' becomes "2.5".
                txtProcPerc.Text = dblDefaultProtPercInOrdSetting
            Else
                ' Neither source has a value, so any percentage left from the previous order type
                ' is removed.
                txtProcPerc.Text = ""

            End If


            ' A buy takes the best ask and a sell takes the best bid, which is the price the order
            ' would meet. A quote of zero or below is taken only when NegativeFlag is "2";
            ' otherwise dblLTP stays 0.
            If mobjOrderEntry.BuySellIndicator = BUY.ToUpper Then
                If CDbl(gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)) > 0 OrElse (CDbl(gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)) <= 0 AndAlso mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                    dblLTP = gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                End If
            Else
                If CDbl(gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)) > 0 OrElse (CDbl(gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)) <= 0 AndAlso mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                    dblLTP = gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                End If
            End If

            ' When the contract carries default order settings, a numeric defaultPrice replaces
            ' the market quote. Example: ask 101.5 with defaultPrice "100" gives dblLTP 100.
            If mobjOrderEntry.ContractInfo IsNot Nothing Then
                If mobjOrderEntry.ContractInfo.IsDefaultOrdSettings Then
                    If cboBookType.Text <> ORDER_TYPE_MKT AndAlso cboBookType.Text <> ORDER_TYPE_SLM Then
                        If IsNumeric(mobjOrderEntry.ContractInfo.defaultPrice) Then
                            dblLTP = CDbl(mobjOrderEntry.ContractInfo.defaultPrice) 'Default add value in price box default ontract or ordersetting file
                        End If
                    End If
                End If
            End If

            ' Currency uses 4 decimals. ZALVITRO or NSE commodities use the contract's DecimalLocator,
            ' and everything else uses 2. For example, 101.256 with locator 3 gives "101.256" and
            ' with locator 1 gives "101.3". A locator outside 1 to 4 leaves the price text
            ' unchanged.
            If dblLTP > 0 OrElse (dblLTP <= 0 AndAlso mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                If mobjOrderEntry.MarketID = MKT_CURRENCY_VALUE Then
                    txtPrice.Text = String.Format("{0:f4}", dblLTP)
                ElseIf mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_COMMODITIES_VALUE AndAlso (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE) Then
                    If mobjOrderEntry.ContractInfo IsNot Nothing Then
                        If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                            txtPrice.Text = String.Format("{0:f1}", dblLTP)
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                            txtPrice.Text = String.Format("{0:f2}", dblLTP)
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                            txtPrice.Text = String.Format("{0:f3}", dblLTP)
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                            txtPrice.Text = String.Format("{0:f4}", dblLTP)
                        End If
                    Else
                        txtPrice.Text = String.Format("{0:f2}", dblLTP)
                    End If

                Else
                    txtPrice.Text = String.Format("{0:f2}", dblLTP)

                End If
                ' Once a price is filled in, the protection percentage no longer applies, so it is
                ' cleared and locked.
                txtProcPerc.Text = ""
                txtProcPerc.Enabled = False

            ElseIf IsNumeric(mobjOrderEntry.Price) AndAlso (CDbl(mobjOrderEntry.Price) > 0 OrElse (CDbl(mobjOrderEntry.Price) <= 0 AndAlso mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2")) Then
                txtPrice.Text = mobjOrderEntry.Price
            End If

            ' Final check on the settled price text. With NegativeFlag "2", protection is locked
            ' only when the price is zero or blank, since nonzero negatives are valid prices.
            ' Otherwise any nonzero price, or the SLB market, locks it. Example: price "0.00"
            ' without the flag leaves the box enabled.
            If mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2" Then
                If (IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) = 0) OrElse txtPrice.Text.Trim = "" Then
                    txtProcPerc.Text = ""
                    txtProcPerc.Enabled = False
                End If
            Else
                If (IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) <> 0) OrElse mobjOrderEntry.Market = MKT_SLB Then
                    txtProcPerc.Text = ""
                    txtProcPerc.Enabled = False
                End If

            End If
        ElseIf cboBookType.Text.Trim().ToUpper() = ORDER_TYPE_MKT.ToUpper Then
            'To Receive Price From Market Depth
            txtTriggerPrice.Text = ""
            ' Market order: neither trigger nor price can be typed. The price shows zero at the
            ' market's precision, and the protection percentage is offered instead.
            txtTriggerPrice.Enabled = False
            txtPrice.Enabled = False
            txtProcPerc.Enabled = True
            ' A currency zero uses four decimals. For ZALVITRO or NSE commodities the zero follows
            ' DecimalLocator, so locator 3 gives "0.000". A locator outside 1 to 4 leaves the
            ' price text as it was.
            If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_CURRENCY_VALUE Then
                txtPrice.Text = "0.0000"

            Else
                If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_COMMODITIES_VALUE AndAlso (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE) Then
                    If mobjOrderEntry.ContractInfo IsNot Nothing Then
                        If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                            txtPrice.Text = "0.0"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                            txtPrice.Text = "0.00"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                            txtPrice.Text = "0.000"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                            txtPrice.Text = "0.0000"
                        End If
                    Else
                        txtPrice.Text = "0.00"
                    End If
                Else
                    txtPrice.Text = "0.00"
                End If
            End If

            ' Same defaulting rule as the limit branch, but no price check follows, so the box
            ' stays enabled with the default shown. Example: no contract default and a preference
            ' of 1.5 gives "1.5".
            If mobjOrderEntry.ContractInfo IsNot Nothing _
            AndAlso Not String.IsNullOrWhiteSpace(mobjOrderEntry.ContractInfo.defaultProtPer) _
            AndAlso IsNumeric(mobjOrderEntry.ContractInfo.defaultProtPer) _
            AndAlso CDec(mobjOrderEntry.ContractInfo.defaultProtPer) <> 0 Then
                If mobjOrderEntry.ContractInfo.IsDefaultOrdSettings Then
                    txtProcPerc.Text = mobjOrderEntry.ContractInfo.defaultProtPer
                End If

            ElseIf dblDefaultProtPercInOrdSetting <> 0 Then
                txtProcPerc.Text = dblDefaultProtPercInOrdSetting
            Else
                txtProcPerc.Text = ""

            End If


        ElseIf cboBookType.Text.Trim().ToUpper() = ORDER_TYPE_STOPLOSS_CONV.ToUpper Then
            ' The converted and non-converted stop-loss types only toggle the trigger box. Price
            ' and protection fields keep whatever state they already had.
            txtTriggerPrice.Enabled = False
            txtTriggerPrice.Text = ""

        ElseIf cboBookType.Text.Trim().ToUpper() = ORDER_TYPE_STOPLOSS_NONCONV.ToUpper Then
            txtTriggerPrice.Enabled = True

        ElseIf cboBookType.Text.Trim().ToUpper() = ORDER_TYPE_LIMIT.ToUpper Then
            txtTriggerPrice.Enabled = False
            txtTriggerPrice.Text = ""
        ElseIf cboBookType.Text.Trim().ToUpper() = ORDER_TYPE_SL.ToUpper Then
            ' SL order: the trigger is needed, so it is enabled. Outside Mode 2, a blank trigger
            ' gets a zero placeholder at the market precision, while a trigger already entered is
            ' kept.
            txtTriggerPrice.Enabled = True

            If mobjOrderEntry.Mode <> 2 Then

                If txtTriggerPrice.Text = "" Then
                    If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_CURRENCY_VALUE Then
                        txtTriggerPrice.Text = "0.0000"
                    Else
                        If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_COMMODITIES_VALUE AndAlso (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE) Then
                            If mobjOrderEntry.ContractInfo IsNot Nothing Then
                                If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                                    txtTriggerPrice.Text = "0.0"
                                ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                    txtTriggerPrice.Text = "0.00"
                                ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                    txtTriggerPrice.Text = "0.000"
                                ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                    txtTriggerPrice.Text = "0.0000"
                                End If
                            Else
                                txtTriggerPrice.Text = "0.00"
                            End If
                        Else
                            txtTriggerPrice.Text = "0.00"
                        End If
                    End If
                End If
            End If
            ' Protection is cleared here. Its enabled state is decided from the price text as it
            ' stands before the quote below is written.
            txtProcPerc.Text = ""
            If gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = MKT_SLB_VALUE Then
                txtProcPerc.Enabled = False
            Else
                If IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) <> 0 Then
                    'if price rate is numeric
                    txtProcPerc.Enabled = False
                Else
                    txtProcPerc.Enabled = True
                End If
            End If

            If cboBookType.Text.Trim().ToUpper() = ORDER_TYPE_SL.ToUpper Then
                ' Quote lookup by side and the defaultPrice override follow the same rules as the
                ' limit branch.
                If mobjOrderEntry.BuySellIndicator = BUY.ToUpper Then
                    If CDbl(gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)) > 0 OrElse (CDbl(gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)) <= 0 AndAlso mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                        dblLTP = gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                    End If
                Else
                    If CDbl(gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)) > 0 OrElse (CDbl(gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)) <= 0 AndAlso mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                        dblLTP = gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                    End If
                End If

                If mobjOrderEntry.ContractInfo IsNot Nothing Then
                    If mobjOrderEntry.ContractInfo.IsDefaultOrdSettings Then
                        If cboBookType.Text <> ORDER_TYPE_MKT AndAlso cboBookType.Text <> ORDER_TYPE_SLM Then
                            If IsNumeric(mobjOrderEntry.ContractInfo.defaultPrice) Then
                                dblLTP = CDbl(mobjOrderEntry.ContractInfo.defaultPrice) 'Default add value in price box default ontract or ordersetting file
                            End If
                        End If
                    End If
                End If


                ' The formatting matches the limit branch: 4 decimals for currency, DecimalLocator
                ' for ZALVITRO/NSE commodities, 2 otherwise.
                If dblLTP > 0 OrElse (dblLTP <= 0 AndAlso mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then

                    If mobjOrderEntry.MarketID = MKT_CURRENCY_VALUE Then
                        txtPrice.Text = String.Format("{0:f4}", dblLTP)
                    ElseIf mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_COMMODITIES_VALUE AndAlso (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE) Then
                        If mobjOrderEntry.ContractInfo IsNot Nothing Then
                            If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                                txtPrice.Text = String.Format("{0:f1}", dblLTP)
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                txtPrice.Text = String.Format("{0:f2}", dblLTP)
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                txtPrice.Text = String.Format("{0:f3}", dblLTP)
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                txtPrice.Text = String.Format("{0:f4}", dblLTP)
                            End If
                        Else
                            txtPrice.Text = String.Format("{0:f2}", dblLTP)
                        End If

                    Else
                        txtPrice.Text = String.Format("{0:f2}", dblLTP)

                    End If
                Else
                    ' The fallback to the order's own price takes positive values, and negative
                    ' ones only with NegativeFlag "2". Unlike the limit branch, a zero order price
                    ' is not copied.
                    If (IsNumeric(mobjOrderEntry.Price) AndAlso CDbl(mobjOrderEntry.Price) > 0) _
                        OrElse (IsNumeric(mobjOrderEntry.Price) AndAlso CDbl(mobjOrderEntry.Price) < 0 AndAlso mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                        txtPrice.Text = mobjOrderEntry.Price
                    End If
                End If

                ' The SLB market clears and locks protection whatever the contract holds.
                If gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = MKT_SLB_VALUE Then
                    txtProcPerc.Text = ""
                    txtProcPerc.Enabled = False
                ElseIf mobjOrderEntry.ContractInfo IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(mobjOrderEntry.ContractInfo.defaultProtPer) AndAlso IsNumeric(mobjOrderEntry.ContractInfo.defaultProtPer) AndAlso CDec(mobjOrderEntry.ContractInfo.defaultProtPer) <> 0 Then
                    If mobjOrderEntry.ContractInfo.IsDefaultOrdSettings Then
                        If mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2" Then
                            txtProcPerc.Text = ""
                            txtProcPerc.Enabled = False
                        Else
                            txtProcPerc.Text = mobjOrderEntry.ContractInfo.defaultProtPer
                        End If

                    End If

                Else
                    ' The preference value applies only while the price is numeric zero. Example:
                    ' price "0.00" with preference 2 gives "2"; price "101.25" clears the box.
                    If dblDefaultProtPercInOrdSetting <> 0 AndAlso IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) = 0 Then
                        If mobjOrderEntry.Market = MKT_SLB AndAlso mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2" Then
                            txtProcPerc.Text = ""
                            txtProcPerc.Enabled = False
                        Else
                            txtProcPerc.Text = dblDefaultProtPercInOrdSetting
                        End If
                    Else
                        ' Clearing does not re-enable the box. It is locked here only for SLB or
                        ' NegativeFlag "2"; otherwise it keeps the state set before the quote was
                        ' read.
                        txtProcPerc.Text = ""
                        If mobjOrderEntry.Market = MKT_SLB OrElse (mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                            txtProcPerc.Enabled = False
                        End If
                    End If

                End If

            End If
        ElseIf cboBookType.Text.Trim().ToUpper() = ORDER_TYPE_SLM.ToUpper Then
            ' SL-M order: the price is forced to zero and locked, and only the trigger is typed.
            ' "0.00" is the starting value and is kept when a commodities DecimalLocator is
            ' outside 1 to 4.
            txtPrice.Text = "0.00"
            If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_CURRENCY_VALUE Then
                txtPrice.Text = "0.0000"
                ' A trigger the user already entered is kept; only a blank one gets the zero
                ' placeholder.
                If txtTriggerPrice.Text = "" Then
                    txtTriggerPrice.Text = "0.0000"
                End If
            Else
                If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_COMMODITIES_VALUE AndAlso (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE) Then
                    If mobjOrderEntry.ContractInfo IsNot Nothing Then
                        If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                            txtPrice.Text = "0.0"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                            txtPrice.Text = "0.00"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                            txtPrice.Text = "0.000"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                            txtPrice.Text = "0.0000"
                        End If
                    Else
                        txtPrice.Text = "0.00"
                    End If
                Else
                    txtPrice.Text = "0.00"
                End If

                ' For non-currency markets, a blank trigger gets zero at the same precision as the
                ' price. With a commodities DecimalLocator outside 1 to 4 it stays blank.
                If txtTriggerPrice.Text = "" Then
                    If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_COMMODITIES_VALUE AndAlso (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE) Then
                        If mobjOrderEntry.ContractInfo IsNot Nothing Then
                            If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                                txtTriggerPrice.Text = "0.0"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                txtTriggerPrice.Text = "0.00"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                txtTriggerPrice.Text = "0.000"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                txtTriggerPrice.Text = "0.0000"
                            End If
                        Else
                            txtTriggerPrice.Text = "0.00"
                        End If
                    Else
                        txtTriggerPrice.Text = "0.00"

                    End If
                End If

            End If

            ' Protection is cleared and enabled before defaulting, so a box locked by an earlier
            ' limit price does not stay locked.
            txtPrice.Enabled = False
            txtTriggerPrice.Enabled = True
            txtProcPerc.Text = ""
            txtProcPerc.Enabled = True

            If mobjOrderEntry.ContractInfo IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(mobjOrderEntry.ContractInfo.defaultProtPer) AndAlso IsNumeric(mobjOrderEntry.ContractInfo.defaultProtPer) AndAlso CDec(mobjOrderEntry.ContractInfo.defaultProtPer) <> 0 Then
                If mobjOrderEntry.ContractInfo.IsDefaultOrdSettings Then
                    txtProcPerc.Text = mobjOrderEntry.ContractInfo.defaultProtPer
                End If

            Else
                ' The price was just set to a zero string, so the numeric-zero test passes and the
                ' preference value is shown. For example, a preference of 1 gives "1".
                If dblDefaultProtPercInOrdSetting <> 0 Then
                    If IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) = 0 Then
                        txtProcPerc.Text = dblDefaultProtPercInOrdSetting
                    Else
                        txtProcPerc.Text = ""
                    End If
                Else
                    txtProcPerc.Text = ""
                End If

            End If
        ElseIf cboBookType.Text.Trim().ToUpper() = ORDER_TYPE_OCO.ToUpper Then
            ' OCO order: the trigger box holds the stop price, which is why its caption changes
            ' below. A blank stop gets the zero placeholder at the market precision.
            txtTriggerPrice.Enabled = True
            If txtTriggerPrice.Text = "" Then

                If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_CURRENCY_VALUE Then
                    txtTriggerPrice.Text = "0.0000"

                Else
                    If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_COMMODITIES_VALUE AndAlso (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE) Then
                        If mobjOrderEntry.ContractInfo IsNot Nothing Then
                            If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                                txtTriggerPrice.Text = "0.0"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                txtTriggerPrice.Text = "0.00"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                txtTriggerPrice.Text = "0.000"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                txtTriggerPrice.Text = "0.0000"
                            End If
                        Else
                            txtTriggerPrice.Text = "0.00"
                        End If
                    Else
                        txtTriggerPrice.Text = "0.00"
                    End If
                End If

            End If
            lblTriggerPrice.Text = "Stp. Price"
            ' Quote lookup by side and the defaultPrice override work as in the limit branch.
            If mobjOrderEntry.BuySellIndicator = BUY.ToUpper Then
                If CDbl(gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)) > 0 OrElse (CDbl(gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)) <= 0 AndAlso mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                    dblLTP = gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                End If
            Else
                If CDbl(gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)) > 0 OrElse (CDbl(gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)) <= 0 AndAlso mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                    dblLTP = gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                End If
            End If

            If mobjOrderEntry.ContractInfo IsNot Nothing Then
                If mobjOrderEntry.ContractInfo.IsDefaultOrdSettings Then
                    If cboBookType.Text <> ORDER_TYPE_MKT AndAlso cboBookType.Text <> ORDER_TYPE_SLM Then
                        If IsNumeric(mobjOrderEntry.ContractInfo.defaultPrice) Then
                            dblLTP = CDbl(mobjOrderEntry.ContractInfo.defaultPrice) 'Default add value in price box default ontract or ordersetting file
                        End If
                    End If
                End If
            End If


            ' Unlike the limit and SL branches, only a positive value is written here. A zero or
            ' negative quote falls through to the order's own price even when NegativeFlag is "2".
            If dblLTP > 0 Then

                If mobjOrderEntry.MarketID = MKT_CURRENCY_VALUE Then
                    txtPrice.Text = String.Format("{0:f4}", dblLTP)
                ElseIf mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_COMMODITIES_VALUE AndAlso (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE) Then
                    If mobjOrderEntry.ContractInfo IsNot Nothing Then
                        If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                            txtPrice.Text = String.Format("{0:f1}", dblLTP)
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                            txtPrice.Text = String.Format("{0:f2}", dblLTP)
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                            txtPrice.Text = String.Format("{0:f3}", dblLTP)
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                            txtPrice.Text = String.Format("{0:f4}", dblLTP)
                        End If
                    Else
                        txtPrice.Text = String.Format("{0:f2}", dblLTP)
                    End If

                Else
                    txtPrice.Text = String.Format("{0:f2}", dblLTP)

                End If
            Else
                If (IsNumeric(mobjOrderEntry.Price) AndAlso CDbl(mobjOrderEntry.Price) > 0) _
                    OrElse (IsNumeric(mobjOrderEntry.Price) AndAlso CDbl(mobjOrderEntry.Price) < 0 AndAlso mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                    txtPrice.Text = mobjOrderEntry.Price
                End If
            End If

            ' Protection defaulting matches SL-M: the contract default comes first, otherwise the
            ' preference value is used only while the price is numeric zero. The box's enabled
            ' state is not changed in this branch.
            If mobjOrderEntry.ContractInfo IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(mobjOrderEntry.ContractInfo.defaultProtPer) AndAlso IsNumeric(mobjOrderEntry.ContractInfo.defaultProtPer) AndAlso CDec(mobjOrderEntry.ContractInfo.defaultProtPer) <> 0 Then
                If mobjOrderEntry.ContractInfo.IsDefaultOrdSettings Then
                    txtProcPerc.Text = mobjOrderEntry.ContractInfo.defaultProtPer
                End If

            Else
                If dblDefaultProtPercInOrdSetting <> 0 Then
                    If IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) = 0 Then
                        txtProcPerc.Text = dblDefaultProtPercInOrdSetting
                    Else
                        txtProcPerc.Text = ""
                    End If
                Else
                    txtProcPerc.Text = ""
                End If
            End If

        Else
            ' Any other order type leaves the trigger open for input.
            txtTriggerPrice.Enabled = True
        End If


        ' IOC retention is offered for every order type other than SL-M, SL and OCO. The Contains
        ' check stops a second copy from being added when the type changes repeatedly.
        If Not (cboBookType.Text.Trim().ToUpper() = ORDER_TYPE_SLM.ToUpper _
            OrElse cboBookType.Text.Trim().ToUpper() = ORDER_TYPE_SL.ToUpper _
            OrElse cboBookType.Text.Trim().ToUpper() = ORDER_TYPE_OCO.ToUpper) Then

            If Not cboRetensionStatus.Items.Contains(PARAMORDERIOC) Then cboRetensionStatus.Items.Add(PARAMORDERIOC)


        Else

            ' IOC is removed only on MCX for SL and SL-M. OCO, and SL or SL-M on other exchanges,
            ' leave the retention list as it is.
            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_MCX_VALUE AndAlso (cboBookType.Text.Trim().ToUpper() = ORDER_TYPE_SLM.ToUpper OrElse cboBookType.Text.Trim().ToUpper() = ORDER_TYPE_SL.ToUpper) Then
                If cboRetensionStatus.Items.Contains(PARAMORDERIOC) Then cboRetensionStatus.Items.Remove(PARAMORDERIOC)
            End If

        End If

    End Sub

#End Region

End Class
End Namespace
