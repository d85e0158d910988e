' Validates every visible leg row of the multileg order entry form before an order is sent, and
' stops at the first rule a row breaks. ValidateOrderContract walks the leg controls in pnlBase,
' loads the row's scrip detail if it is missing, and sorts it into a contract or an equity object
' by market id. Each row is then checked in a fixed order: quantity, disclosed quantity, price,
' order value, tick size, board lot, spread-leg matching, duplicate scrips and back office id. The
' row symbols and spread prices are kept in form-level fields so that later rows can be compared
' with earlier ones.
Imports Utilities
Imports Utilities.UtilityValidateChar
Imports Constants.General

Partial Public Class frmMultilegOrderEntryPanel
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Purpose : Validate the Order Control
    ''' </summary>
    Public Function ValidateOrderContract(ByRef pstrError As String, Optional ByRef pintPropertyId As Integer = 0, Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False, Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, Optional ByVal pblncheckProtPercn As Boolean = True) As Boolean
        Dim intCount As Int32
        Dim strError As String
        Dim strAcronym As String
        Dim lngtradeVal As Long
        Dim dblprotectionpercn As Double 'for BOE futures and options 
        Dim objContract As ContractBase
        Dim objEquity As SecurityBase
        ' Used only to turn the loop counter into a row index; it is not a quantity multiplier.
        Const mintmultiplier As Integer = 5
        Dim intTotal As Integer = 1
        Dim dployBoardLotRatioDenominator As Decimal
        Dim objContractQty As Decimal

        ' The symbols are cleared on every call so that the duplicate check never compares against
        ' rows from an earlier validation or rows that are now hidden.
        symbol1 = Nothing
        symbol2 = Nothing
        symbol3 = Nothing
        symbol4 = Nothing
        ' Index 0 of pnlBase.Controls is never visited. With five controls, intCount runs 1 to 4
        ' and legrowno runs 4, 3, 2, 1, so rows are checked from the highest index down. The
        ' spread and duplicate checks depend on this order.
        For intCount = intTotal To pnlBase.Controls.Count - 1
            Dim legrowno As Integer = mintmultiplier - intCount
            dblprotectionpercn = 10
            objContract = Nothing
            objEquity = Nothing
            ' Panels are skipped, and every other control is cast to MultiLegOrderEntryControl.
            If (pnlBase.Controls(legrowno).GetType.Name.ToUpper <> "CMPPANEL") Then
                Dim ctlScript As MultiLegOrderEntryControl = DirectCast(pnlBase.Controls(legrowno), MultiLegOrderEntryControl)
                If Not ctlScript.Visible Then Continue For
                ' These three missing-field failures show their own message box and focus the
                ' field, and they leave pstrError unchanged. Every later failure sets pstrError
                ' instead and leaves showing it to the caller.
                If ctlScript.cbobuysell.Text.Trim.Length = 0 Then
                    CommonDialog.MyMessage.Show("Select Buy Or Sell.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
                    ctlScript.cbobuysell.Focus()
                    Return False
                ElseIf ctlScript.txtqty.Text.Trim.Length = 0 Then
                    CommonDialog.MyMessage.Show("Please Enter Qty.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
                    ctlScript.txtqty.Focus()
                    Return False
                ElseIf ctlScript.txtrate.Text.Trim.Length = 0 Then
                    CommonDialog.MyMessage.Show("Please Enter Rate.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
                    ctlScript.txtrate.Focus()
                    Return False
                End If

                ' The detail is loaded lazily and stored on the row, so later calls reuse it.
                ' Tokens above 50000000 and below 70000000 use GetScriptSpreads with 200, and
                ' tokens above 70000000 use it with 400. Any other token, including exactly
                ' 70000000, uses GetScript with the row's own market. For example, 60000000 takes
                ' the 200 path.
                If ctlScript.ScriptDetail Is Nothing Then
                    If (glngFNOToken > 50000000 AndAlso glngFNOToken < 70000000) Then
                        Dim objScripDetailOptionSpread As IScript = mobjUtilityScip.GetScriptSpreads(Integer.Parse(modMDI.gobjUtilityEMS.GetExchangeId(cboExchange.Text)), 200, ctlScript.ScripId, "")
                        ctlScript.ScriptDetail = objScripDetailOptionSpread
                    ElseIf glngFNOToken > 70000000 Then
                        Dim objScripDetailFutureSpread As IScript = mobjUtilityScip.GetScriptSpreads(Integer.Parse(modMDI.gobjUtilityEMS.GetExchangeId(cboExchange.Text)), 400, ctlScript.ScripId, "")
                        ctlScript.ScriptDetail = objScripDetailFutureSpread
                    Else
                        Dim objScripDetail As IScript = mobjUtilityScip.GetScript(Integer.Parse(modMDI.gobjUtilityEMS.GetExchangeId(cboExchange.Text)), CInt(modMDI.gobjUtilityEMS.GetMarketId(ctlScript.Market)), ctlScript.ScripId, "")
                        ctlScript.ScriptDetail = objScripDetail
                    End If
                End If


                ' Markets derivative, 200, 400 and currency fill objContract, and equity fills
                ' objEquity. Commodities, SLB and any other market leave both Nothing, so checks
                ' guarded by "objContract Is Nothing" are skipped for them.
                If ctlScript.ScriptDetail.MarketId = MKT_DERIVATIVE_VALUE OrElse ctlScript.ScriptDetail.MarketId = 200 OrElse ctlScript.ScriptDetail.MarketId = 400 OrElse ctlScript.ScriptDetail.MarketId = MKT_CURRENCY_VALUE Then
                    objContract = ctlScript.ScriptDetail
                ElseIf ctlScript.ScriptDetail.MarketId = MKT_EQUITY_VALUE Then
                    objEquity = ctlScript.ScriptDetail
                End If


                ' On USE, ZALVITRO and NSE, non-currency rows in these markets are refused when
                ' their token is 10000000 or more.
                If ctlScript.ScriptDetail.MarketId = MKT_DERIVATIVE_VALUE OrElse ctlScript.ScriptDetail.MarketId = 200 OrElse ctlScript.ScriptDetail.MarketId = 400 OrElse ctlScript.ScriptDetail.MarketId = MKT_CURRENCY_VALUE OrElse ctlScript.ScriptDetail.MarketId = MKT_COMMODITIES_VALUE OrElse ctlScript.ScriptDetail.MarketId = MKT_SLB_VALUE Then
                    If ctlScript.ScriptDetail.MarketId <> MKT_CURRENCY_VALUE Then
                        If mintExchangeId = EX_USE_VALUE OrElse mintExchangeId = EX_ZALVITRO_VALUE OrElse mintExchangeId = EX_NSE_VALUE Then
                            If ctlScript.ScriptDetail.Token >= 10000000 Then
                                strError = "Order Entry Not Allowed For The Scrip"
                                pstrError = strError
                                Return False
                            End If
                        End If
                    End If
                End If
                ' Any result text other than "Success", in any case, is treated as the error
                ' message and is prefixed with "Quantity : ".
                strError = ValidateVolume(ctlScript.txtqty.Text, 9999999999L, 1, 0, False)
                If strError.Trim.ToUpper <> "Success".ToUpper Then
                    pstrError = "Quantity : " & strError
                    ctlScript.txtqty.Focus()
                    Return False
                End If

                ' The maximum applies only when gstrMaxOrderQuantity holds a number.
                ' pblnAllowQtyAboveMaxQty lifts this limit and also the minimum and
                ' disclosed-quantity limits below.
                If IsNumeric(gstrMaxOrderQuantity) AndAlso pblnAllowQtyAboveMaxQty = False Then
                    If CLng(gstrMaxOrderQuantity) < Long.Parse(ctlScript.txtqty.Text) Then
                        strError = "The quantity entered is more than the Maximum Quantity " & gstrMaxOrderQuantity & " set."
                        pstrError = strError
                        ctlScript.txtqty.Focus()
                        Return False
                    End If
                End If
                If IsNumeric(gstrMinOrderQuantity) AndAlso pblnAllowQtyAboveMaxQty = False Then
                    If CLng(gstrMinOrderQuantity) > Long.Parse(ctlScript.txtqty.Text) Then
                        strError = "The quantity entered is less than the Minimum Quantity " & gstrMinOrderQuantity & " set."
                        ctlScript.txtqty.Focus()
                        pstrError = strError
                        Return False
                    End If
                End If
                If IsNumeric(gstrMaxOrderQuantity) AndAlso pblnAllowQtyAboveMaxQty = False Then
                    ' A blank disclosed quantity is written back as 0 so Long.Parse can read it.
                    ' This happens only inside this branch, so the later checks can still see an
                    ' empty field.
                    If ctlScript.txtRQty.Text.Trim.Length = 0 Then ctlScript.txtRQty.Text = 0
                    If CLng(gstrMaxOrderQuantity) < Long.Parse(ctlScript.txtRQty.Text) Then
                        strError = "The Disclosed quantity entered is more than the Maximum Quantity " & gstrMaxOrderQuantity & " set."
                        pstrError = strError
                        ctlScript.txtRQty.Focus()
                        Return False
                    End If
                End If
                ' Example: a quantity of 500 with a disclosed quantity of 600 is refused.
                If (ctlScript.txtRQty.Text.Trim.Length > 0 AndAlso ctlScript.txtqty.Text.Trim.Length > 0) Then
                    If Long.Parse(ctlScript.txtRQty.Text) > Long.Parse(ctlScript.txtqty.Text) Then
                        pstrError = "The Disclosed quantity cannot be greater than the actual quantity."
                        ctlScript.txtRQty.Focus()
                        Return False
                    End If
                End If
                ' MCX, DGCX, USE and currency rows skip the disclosed board-lot check. The same
                ' exclusions guard the quantity board-lot check further down.
                If mintExchangeId <> EX_MCX_VALUE AndAlso mintExchangeId <> EX_DGCX_VALUE AndAlso mintExchangeId <> EX_USE_VALUE AndAlso ctlScript.ScriptDetail.MarketId <> MKT_CURRENCY_VALUE Then
                    If ctlScript.txtRQty.Text.Trim.Length > 0 AndAlso Long.Parse(ctlScript.txtRQty.Text) > 0 Then
                        If ctlScript.ScriptDetail.MarketId <> MKT_EQUITY_VALUE Then
                            ' Example: with a BoardLotQuantity of 50, a disclosed quantity of 150
                            ' passes and 120 (remainder 20) is refused.
                            If Not objContract Is Nothing AndAlso Long.Parse(ctlScript.txtRQty.Text) Mod objContract.BoardLotQuantity <> 0 Then
                                strError = "Please enter a valid Disclosed Qty which is multiple of " & objContract.BoardLotQuantity
                                pstrError = strError
                                ctlScript.txtRQty.Focus()
                                Return False
                            End If
                        Else
                            If Long.Parse(ctlScript.txtRQty.Text) Mod objEquity.BoardLotQuantity <> 0 Then
                                strError = "Please enter a valid Disclosed Qty which is multiple of " & objEquity.BoardLotQuantity
                                pstrError = strError
                                ctlScript.txtRQty.Focus()
                                Return False
                            End If
                        End If
                    End If
                End If


                ' Sets the minimum disclosed share: 25% for commodities on MCX or DGCX, 20% for
                ' currency on MCX, and 10% otherwise. This overwrites the 10 set at the top of the
                ' loop.
                If ctlScript.ScriptDetail.MarketId = MKT_COMMODITIES_VALUE AndAlso (mintExchangeId = EX_MCX_VALUE OrElse mintExchangeId = EX_DGCX_VALUE) Then
                    dblprotectionpercn = 25
                ElseIf ctlScript.ScriptDetail.MarketId = MKT_CURRENCY_VALUE AndAlso mintExchangeId = EX_MCX_VALUE Then
                    dblprotectionpercn = 20
                Else
                    dblprotectionpercn = 10
                End If

                If mintExchangeId <> EX_ZALVITRO_VALUE Then
                    If ctlScript.txtRQty.Text.Trim.Length > 0 AndAlso Long.Parse(ctlScript.txtRQty.Text) > 0 Then
                        ' Example: with a quantity of 1000 at 10%, a disclosed quantity of 100
                        ' passes and 99 is refused. This is not applied on ZALVITRO, or when the
                        ' disclosed quantity is 0.
                        If Double.Parse(ctlScript.txtRQty.Text) < (Double.Parse(ctlScript.txtqty.Text) * (dblprotectionpercn / 100)) Then
                            strError = "Please enter a valid Disclosed Qty which more than " & dblprotectionpercn & "% of Qty " & (ctlScript.txtqty.Text) & ". "
                            pstrError = strError
                            ctlScript.txtRQty.Focus()
                            Return False
                        End If
                    End If
                End If
                ' Currency and market 400 rates may carry 4 decimals; all others carry 2. Both use
                ' the same ±9999999999 bounds.
                If ctlScript.ScriptDetail.MarketId = MKT_CURRENCY_VALUE OrElse ctlScript.ScriptDetail.MarketId = 400 Then
                    strError = ValidatePrice(ctlScript.txtrate.Text, 9999999999.0, -9999999999.0, 4, True)
                Else
                    strError = ValidatePrice(ctlScript.txtrate.Text, 9999999999.0, -9999999999.0, 2, True)
                End If
                If strError.Trim.ToUpper <> "Success".ToUpper Then
                    ctlScript.txtrate.Focus()
                    pstrError = strError
                    Return False
                End If

                If pblncheckProtPercn Then
                    'check the Protection Percentage
                    If mintExchangeId <> EX_ZALVITRO_VALUE AndAlso ctlScript.ScriptDetail.MarketId <> MKT_DERIVATIVE_VALUE AndAlso ctlScript.ScriptDetail.MarketId <> MKT_CURRENCY_VALUE Then
                        If IsNumeric(ctlScript.txtrate.Text) AndAlso CDbl(CDbl(ctlScript.txtrate.Text)) > 0 Then
                            If Not objContract Is Nothing Then
                                If objContract.IsDefaultOrdSettings Then
                                    If IsNumeric(objContract.defaultProtPer) Then


                                    End If
                                Else
                                    If gblnUseDefaultProtectionPercentage Then

                                    End If
                                End If
                            End If
                        End If
                    End If
                End If


                ' Order value is checked only when gstrMaxOrderValue holds a number. The rate text
                ' is passed through ShiftDecimalInText (4 places for currency, 2 otherwise) and
                ' multiplied by the quantity.
                If IsNumeric(gstrMaxOrderValue) Then
                    If ctlScript.ScriptDetail.MarketId = MKT_CURRENCY_VALUE Then
                        If mintExchangeId = EX_USE_VALUE Then
                            ' On USE, the currency value is also multiplied by the contract's
                            ' BoardLotQuantity and divided by 100, and CLng rounds the result.
                            lngtradeVal = CLng(Long.Parse(ShiftDecimalInText(ctlScript.txtrate.Text, 4)) * Long.Parse(ctlScript.txtqty.Text) * objContract.BoardLotQuantity / 100)
                        Else
                            lngtradeVal = Long.Parse(ShiftDecimalInText(ctlScript.txtrate.Text, 4)) * Long.Parse(ctlScript.txtqty.Text)
                        End If
                    Else
                        lngtradeVal = Long.Parse(ShiftDecimalInText(ctlScript.txtrate.Text, 2)) * (Long.Parse(ctlScript.txtqty.Text))
                    End If

                    ' The limit is shown divided by 100 with two decimals.
                    ' pblnAllowValueAboveMaxValue lets an order over the limit pass this check.
                    If CLng(gstrMaxOrderValue) < lngtradeVal Then
                        If pblnAllowValueAboveMaxValue = False Then
                            strError = "The value entered is more than the Maximum Value " & Format(CLng(gstrMaxOrderValue) / 100, "###0.00") & " set."
                            pstrError = strError
                            ctlScript.txtrate.Focus()
                            Return False
                        End If
                    End If
                End If


                ' Tick size is checked only on these five exchanges and only for a positive rate.
                ' The shifted rate must divide evenly by TickSize.
                If mintExchangeId = EX_NSE_VALUE OrElse mintExchangeId = EX_NCDEX_VALUE OrElse mintExchangeId = EX_NMCE_VALUE OrElse mintExchangeId = EX_ZALVITRO_VALUE OrElse mintExchangeId = EX_USE_VALUE Then
                    If ctlScript.txtrate.Text.Length > 0 AndAlso CDbl(ctlScript.txtrate.Text.Trim) > 0 Then
                        If ctlScript.ScriptDetail.MarketId = MKT_CURRENCY_VALUE Then
                            ' Currency rates are shifted 7 places, and the message shows TickSize
                            ' divided by 10000000 as rupees.
                            If CLng(ShiftDecimalInText(ctlScript.txtrate.Text, 7)) Mod objContract.TickSize <> 0 Then
                                strError = "Please enter a valid Price which is a multiple of " & (objContract.TickSize) / 10000000 & " Rupees "
                                pstrError = strError
                                ctlScript.txtrate.Focus()
                                Return False
                            End If
                        Else
                            ' Chooses between equity and contract by comparing the row's market
                            ' name text, not the market id used elsewhere.
                            If ctlScript.Market.ToUpper = MKT_EQUITY.ToUpper Then
                                If CLng(ShiftDecimalInText(ctlScript.txtrate.Text, 2)) Mod objEquity.TickSize <> 0 Then
                                    strError = "Please enter a valid Price which is a multiple of " & objEquity.TickSize & " paise"
                                    pstrError = strError
                                    ctlScript.txtrate.Focus()
                                    Return False
                                End If
                            Else
                                If CLng(ShiftDecimalInText(ctlScript.txtrate.Text, 2)) Mod objContract.TickSize <> 0 Then
                                    strError = "Please enter a valid Price which is a multiple of " & objContract.TickSize & " paise"
                                    pstrError = strError
                                    ctlScript.txtrate.Focus()
                                    Return False
                                End If
                            End If
                        End If
                    End If
                End If
                ' Example: a quantity of 150 with a board lot of 50 gives Decimal.Remainder 0 and
                ' passes, while 120 leaves 20 and is refused.
                If mintExchangeId <> EX_MCX_VALUE AndAlso mintExchangeId <> EX_DGCX_VALUE AndAlso mintExchangeId <> EX_USE_VALUE AndAlso ctlScript.ScriptDetail.MarketId <> MKT_CURRENCY_VALUE Then
                    objContractQty = CDec(ctlScript.txtqty.Text)
                    If ctlScript.ScriptDetail.MarketId <> MKT_EQUITY_VALUE Then
                        dployBoardLotRatioDenominator = objContract.BoardLotQuantity
                    Else
                        dployBoardLotRatioDenominator = objEquity.BoardLotQuantity
                    End If
                    If Decimal.Remainder(objContractQty, dployBoardLotRatioDenominator) <> 0 Then
                        strError = "Please enter a valid Qty which is multiple of " & dployBoardLotRatioDenominator
                        ctlScript.txtqty.Focus()
                        pstrError = strError
                        Return False
                    End If
                End If

                ' For contracts with Id above 50000000, rows 4 and 3 are treated as spread legs.
                ' Row 4 is visited first and stores its price and quantity in form-level fields.
                ' Row 3 must then match both; other rows are not compared.
                If Not objContract Is Nothing Then
                    If objContract.Id > 50000000 Then
                        If legrowno = 4 Then
                            decPrice1 = CDec(ctlScript.txtrate.Text)
                            decQty1 = CDec(ctlScript.txtqty.Text)
                        ElseIf legrowno = 3 Then
                            decPrice2 = CDec(ctlScript.txtrate.Text)
                            decQty2 = CDec(ctlScript.txtqty.Text)
                            If decPrice1 <> decPrice2 Then
                                strError = "Please enter same price for each spread leg "
                                ctlScript.txtrate.Focus()
                                pstrError = strError
                                Return False
                            End If
                            If decQty1 <> decQty2 Then
                                strError = "Please enter same quantity for each spread leg "
                                ctlScript.txtqty.Focus()
                                pstrError = strError
                                Return False
                            End If
                        End If
                    End If
                End If

                If Not objContract Is Nothing Then
                    ' Each row stores its symbol in a form-level field and compares it with every
                    ' row checked before it. The fields are cleared at the start of each call, so
                    ' a hidden row holds no symbol.
                    If objContract.Id < 50000000 Then
                        ' A contract with Id of exactly 50000000 or more skips this
                        ' duplicate-symbol block.
                        If legrowno = 4 Then
                            mkt4 = modMDI.gobjUtilityEMS.GetMarketId(ctlScript.Market)
                            If mkt4 = MKT_EQUITY_VALUE Then
                                symbol4 = objEquity.Symbol
                            Else
                                symbol4 = objContract.Name
                            End If
                        ElseIf legrowno = 3 Then
                            mkt3 = modMDI.gobjUtilityEMS.GetMarketId(ctlScript.Market)
                            If mkt3 = MKT_EQUITY_VALUE Then
                                symbol3 = objEquity.Symbol
                            Else
                                symbol3 = objContract.Name
                            End If
                            If symbol4 = symbol3 Then
                                strError = "Scrips can't be same for different legs. "
                                pstrError = strError
                                Return False
                            End If
                        ElseIf legrowno = 2 Then
                            mkt2 = modMDI.gobjUtilityEMS.GetMarketId(ctlScript.Market)
                            If mkt2 = MKT_EQUITY_VALUE Then
                                symbol2 = objEquity.Symbol
                            Else
                                symbol2 = objContract.Name
                            End If
                            If symbol2 = symbol4 OrElse symbol2 = symbol3 Then
                                strError = "Scrips can't be same for different legs. "
                                pstrError = strError
                                Return False
                            End If
                        Else
                            mkt1 = modMDI.gobjUtilityEMS.GetMarketId(ctlScript.Market)
                            If mkt1 = MKT_EQUITY_VALUE Then
                                symbol1 = objEquity.Symbol
                            Else
                                symbol1 = objContract.Name
                            End If
                            If symbol1 = symbol4 OrElse symbol1 = symbol3 OrElse symbol1 = symbol2 Then
                                strError = "Scrips can't be same for different legs. "
                                pstrError = strError
                                Return False
                            End If
                        End If
                    End If
                End If

                ' Equity rows use the same per-row symbol slots and comparisons as the contract
                ' block, with no Id condition. Contract and equity rows can therefore clash with
                ' each other.
                If Not objEquity Is Nothing Then

                    If legrowno = 4 Then
                        mkt4 = modMDI.gobjUtilityEMS.GetMarketId(ctlScript.Market)
                        If mkt4 = MKT_EQUITY_VALUE Then
                            symbol4 = objEquity.Symbol
                        Else
                            symbol4 = objContract.Name
                        End If
                    ElseIf legrowno = 3 Then
                        mkt3 = modMDI.gobjUtilityEMS.GetMarketId(ctlScript.Market)
                        If mkt3 = MKT_EQUITY_VALUE Then
                            symbol3 = objEquity.Symbol
                        Else
                            symbol3 = objContract.Name
                        End If
                        If symbol4 = symbol3 Then
                            strError = "Scrips can't be same for different legs. "
                            pstrError = strError
                            Return False
                        End If
                    ElseIf legrowno = 2 Then
                        mkt2 = modMDI.gobjUtilityEMS.GetMarketId(ctlScript.Market)
                        If mkt2 = MKT_EQUITY_VALUE Then
                            symbol2 = objEquity.Symbol
                        Else
                            symbol2 = objContract.Name
                        End If
                        If symbol2 = symbol4 OrElse symbol2 = symbol3 Then
                            strError = "Scrips can't be same for different legs. "
                            pstrError = strError
                            Return False
                        End If
                    Else
                        mkt1 = modMDI.gobjUtilityEMS.GetMarketId(ctlScript.Market)
                        If mkt1 = MKT_EQUITY_VALUE Then
                            symbol1 = objEquity.Symbol
                        Else
                            symbol1 = objContract.Name
                        End If
                        If symbol1 = symbol4 OrElse symbol1 = symbol3 OrElse symbol1 = symbol2 Then
                            strError = "Scrips can't be same for different legs. "
                            pstrError = strError
                            Return False
                        End If
                    End If
                End If

                'Validate backofficeid
                If ctlbackofficeid.MyTextData.Trim.Length = 0 Then
                    ' The back office id and client checks read form-level controls, so they are
                    ' repeated identically for each visible row.
                    strError = "Please enter a BackOfficeId"
                    pstrError = strError
                    ctlbackofficeid.Focus()
                    Return False
                End If

                ' When the typed text equals the sub-user detail, the sub-user's back office id is
                ' used as the acronym. Otherwise the typed text itself is used.
                If ctlbackofficeid.SubUserDetail = ctlbackofficeid.MyTextData Then
                    strAcronym = ctlbackofficeid.SubUserBackOfficeId
                Else
                    strAcronym = ctlbackofficeid.MyTextData
                End If

                ' When the setting is on, an order whose acronym matches the logged-in user id
                ' (trimmed, case-insensitive) is refused unless the order is PRO.
                If gblnDisallowOrderEntryForSelfFOR_C_OR_T AndAlso gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = strAcronym.Trim.ToUpper AndAlso cboProClient.Text <> PRO Then
                    strError = "Order entry for self not allowed."
                    pstrError = strError
                    ctlbackofficeid.Focus()
                    Return False
                End If
                ' Every order that is not PRO needs a client type.
                If cboProClient.Text <> PRO AndAlso cboClientType.Text = "" Then
                    strError = "Please Select Client Type."
                    pstrError = strError
                    cboClientType.Focus()
                    Return False
                End If

            End If
        Next

        ' Reached only when every visible row passes. If no row is visible, the result is also
        ' True.
        Return True
    End Function


End Class
