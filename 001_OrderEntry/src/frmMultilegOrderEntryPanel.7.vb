' Builds the paired field-name and field-value string arrays for a multileg brokerage order, and
' validates each visible leg first. GetNamesForBroker and GetValuesForBroker size their arrays the
' same way and place each field at a Brokerage enum slot. The leg in pnlBase.Controls(4) fills the
' unshifted slots, and each further visible leg fills the same fields shifted by 19, then 37, then
' 55, so a name and its value share one index. Both walk the controls by index 5 minus a counter,
' from 4 downward, and advance the shift only for visible legs, so their slots line up only while
' leg visibility is unchanged between the two calls. ValidateOrderForBrokerage checks each visible
' leg, loads its script details when they are missing, and refuses repeated symbols across legs
' through symbol fields it clears on entry.
Imports Utilities
Imports GUI
Imports Infrastructure


Partial Public Class frmMultilegOrderEntryPanel
    Inherits cmpForm
    ''' <summary>
    ''' Market ids read from each leg's Market text in ValidateOrderForBrokerage, one per leg
    ''' position from 1 to 4. In the code here they are only written, and each validation call
    ''' overwrites the ones for the legs it reaches.
    ''' </summary>
    Private mkt1, mkt2, mkt3, mkt4 As Integer
#Region "Public Methods"
    ''' <summary>
    ''' Returns the field names that pair index by index with GetValuesForBroker. Base slots get the
    ''' plain Constants.Brokers names, and each visible extra leg gets the same names with its loop
    ''' counter appended. On an exception the error is logged and the array built so far is still
    ''' returned, with later slots left Nothing.
    ''' </summary>
    Public Function GetNamesForBroker() As String()

        ' The upper bound is Size + 4 + (controls - 2) * 16. With 5 controls that is 18 + 4 + 3 *
        ' 16 = 70, so indexes 0 to 70 exist. That is exactly enough for the base slots plus three
        ' extra legs, the last ending at OrderPrice + 55 = 70.
        Dim mstrArr(CInt(Brokerage.Size) + 4 + (CInt(pnlBase.Controls.Count) - 2) * (CInt(Brokerage.Size) - 2)) As String
        Try

            mstrArr(Brokerage.UsId) = Constants.Brokers.f_UsLoginId
            mstrArr(Brokerage.AdminUsId) = Constants.Brokers.f_AdminUsId
            mstrArr(Brokerage.Token) = Constants.Brokers.f_Token
            mstrArr(Brokerage.NseToken) = Constants.Brokers.f_NseToken
            mstrArr(Brokerage.BrokerId) = Constants.Brokers.f_Broker
            mstrArr(Brokerage.Exchange) = Constants.Brokers.f_Exchange
            mstrArr(Brokerage.Market) = Constants.Brokers.f_Market
            mstrArr(Brokerage.Series) = Constants.Brokers.f_Series
            mstrArr(Brokerage.Symbol) = Constants.Brokers.f_Symbol
            mstrArr(Brokerage.Segment) = Constants.Brokers.f_Segment
            mstrArr(Brokerage.Instrument) = Constants.Brokers.f_InstrumentType
            mstrArr(Brokerage.Product) = Constants.Brokers.f_Product
            mstrArr(Brokerage.BuySellIndicator) = Constants.Brokers.f_BuySellIndicator
            mstrArr(Brokerage.OrderQty) = Constants.Brokers.f_Volume
            mstrArr(Brokerage.OrderPrice) = Constants.Brokers.f_Price
            mstrArr(Brokerage.TotalMultiLegOrders) = "TotalMultiLegOrders"
            mstrArr(Brokerage.SpreadToken) = Constants.Brokers.f_SpreadToken

            Dim indx As Integer = 0
            Dim lintOrderLoop As MultiLegOrderEntryControl
            ' The loop starts at 2, so control 4 is skipped; its names are the unsuffixed base
            ' names above. With 5 controls the counter runs 2, 3, 4 and visits controls 3, 2, 1,
            ' so control 0 is never reached.
            For intCounter As Integer = 2 To pnlBase.Controls.Count - 1
                Dim Controlnumber As Integer = 5
                Controlnumber = Controlnumber - intCounter
                lintOrderLoop = CType(pnlBase.Controls(Controlnumber), MultiLegOrderEntryControl)
                If lintOrderLoop.Visible = True Then
                    ' The first visible extra leg uses offset 19, which puts its lowest slot at
                    ' Token + 19 = 21, clear of the base slots 0 to 17. GetValuesForBroker starts
                    ' from the same offset.
                    If indx = 0 Then
                        indx = 19
                    End If
                    ' The suffix is the loop counter, not the control index or the visible-leg
                    ' number. Control 3 gets suffix 2, so its token name is f_Token followed by 2,
                    ' even when an earlier leg is hidden.
                    mstrArr(Brokerage.Token + indx) = Constants.Brokers.f_Token + intCounter.ToString()
                    mstrArr(Brokerage.NseToken + indx) = Constants.Brokers.f_NseToken + intCounter.ToString()
                    mstrArr(Brokerage.Market + indx) = Constants.Brokers.f_Market + intCounter.ToString()
                    mstrArr(Brokerage.Series + indx) = Constants.Brokers.f_Series + intCounter.ToString()
                    mstrArr(Brokerage.Symbol + indx) = Constants.Brokers.f_Symbol + intCounter.ToString()
                    mstrArr(Brokerage.Instrument + indx) = Constants.Brokers.f_InstrumentType + intCounter.ToString()
                    mstrArr(Brokerage.BuySellIndicator + indx) = Constants.Brokers.f_BuySellIndicator + intCounter.ToString()
                    mstrArr(Brokerage.OrderQty + indx) = Constants.Brokers.f_Volume + intCounter.ToString()
                    mstrArr(Brokerage.OrderPrice + indx) = Constants.Brokers.f_Price + intCounter.ToString()

                    ' Each visible leg moves the offset by 18, the span of the base fields, so the
                    ' offsets run 19, 37, 55. A hidden leg neither takes slots nor advances the
                    ' offset.
                    indx = 18 + indx
                End If
            Next
        Catch ex As Exception
            ' Only a log entry is written here; the partly filled array is still returned below.
            ' GetValuesForBroker returns Nothing on failure instead.
            Logger.WriteLog("Error in GetNamesForBroker of FrmMultilegOrderEntryPanel " & ex.Message.ToString())
        End Try

        Return mstrArr

    End Function

    ''' <summary>
    ''' Fills the values that pair with GetNamesForBroker. Control 4 writes the base slots, each
    ''' later visible leg writes its shifted slots, and the shared fields (product, leg count, user
    ''' ids) are set after the loop. Any exception, including a failed cast of ScriptDetail, is
    ''' logged and Nothing is returned, so callers never get a partial array.
    ''' </summary>
    Public Function GetValuesForBroker() As String()

        Dim mstrArr(CInt(Brokerage.Size) + 4 + (CInt(pnlBase.Controls.Count) - 2) * (CInt(Brokerage.Size) - 2)) As String
        Try

            Dim indx As Integer = 0
            Dim Counter As Integer = 0
            Dim lintOrderLoop As MultiLegOrderEntryControl
            ' The loop starts at 1, one earlier than in GetNamesForBroker, so control 4 is visited
            ' first and handled by the Controlnumber = 4 branches. The remaining legs follow in
            ' the same order as there, which keeps the shifted slots aligned.
            For intCounter As Integer = 1 To pnlBase.Controls.Count - 1
                Dim Controlnumber As Integer = 5
                Controlnumber = Controlnumber - intCounter
                lintOrderLoop = CType(pnlBase.Controls(Controlnumber), MultiLegOrderEntryControl)
                ' Update is called on every leg before the visibility test, hidden legs included.
                lintOrderLoop.Update()
                If lintOrderLoop.Visible = True Then
                    ' Counts the visible legs, control 4 included, for TotalMultiLegOrders. For
                    ' example, legs 4, 3 and 1 visible give 3.
                    Counter = Counter + 1
                    ' Anything that is not equity is cast to ContractBase. A ScriptDetail of any
                    ' other type throws and is caught below, and no array is returned.
                    If lintOrderLoop.ScriptDetail.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                        Dim objequity As Utilities.SecurityBase
                        objequity = CType(lintOrderLoop.ScriptDetail, Utilities.SecurityBase)
                        ' Control 4 fills the unshifted base slots. If control 4 is hidden those
                        ' slots stay Nothing, apart from Exchange, which the other legs also
                        ' write.
                        If Controlnumber = 4 Then
                            mstrArr(Brokerage.Exchange) = CType(objequity.ExchangeId, String)
                            mstrArr(Brokerage.Market) = CType(objequity.MarketId, String)
                            mstrArr(Brokerage.Token) = CType(objequity.Id, String)
                            mstrArr(Brokerage.NseToken) = CType(objequity.Token, String)
                            mstrArr(Brokerage.Series) = ""
                            mstrArr(Brokerage.Symbol) = objequity.Symbol
                            mstrArr(Brokerage.OrderQty) = lintOrderLoop.txtqty.Text
                            mstrArr(Brokerage.OrderPrice) = lintOrderLoop.txtrate.Text
                            ' Only the exact text BUY maps to 1; any other value of BuySell maps
                            ' to 2.
                            If lintOrderLoop.BuySell = "BUY" Then
                                mstrArr(Brokerage.BuySellIndicator) = CType(1, String)
                            Else
                                mstrArr(Brokerage.BuySellIndicator) = CType(2, String)

                            End If

                        Else
                            If (indx = 0) Then
                                indx = 19
                            End If

                            ' This uses the same offset scheme as GetNamesForBroker: the first
                            ' visible extra leg writes Token at 2 + 19 = 21, and the second at 2 +
                            ' 37 = 39.
                            mstrArr(Brokerage.Token + indx) = CType(objequity.Id, String)
                            mstrArr(Brokerage.NseToken + indx) = CType(objequity.Token, String)
                            ' Exchange has no per-leg slot. Every leg writes the single base
                            ' Exchange slot, so the value that remains comes from the last visible
                            ' leg visited, the one with the lowest control index.
                            mstrArr(Brokerage.Exchange) = CType(objequity.ExchangeId, String)
                            mstrArr(Brokerage.Market + indx) = CType(objequity.MarketId, String)

                            mstrArr(Brokerage.Symbol + indx) = objequity.Symbol
                            mstrArr(Brokerage.Series + indx) = ""
                            mstrArr(Brokerage.OrderQty + indx) = lintOrderLoop.txtqty.Text
                            mstrArr(Brokerage.OrderPrice + indx) = lintOrderLoop.txtrate.Text
                            If lintOrderLoop.BuySell = "BUY" Then
                                mstrArr(Brokerage.BuySellIndicator + indx) = CType(1, String)
                            Else
                                mstrArr(Brokerage.BuySellIndicator + indx) = CType(2, String)

                            End If
                            indx = 18 + indx
                        End If
                    Else
                        ' Contract legs are handled here. For MarketId 200 or 400, the base leg
                        ' sends the second component fields (NCNSPNCNID2, Symbol2), while extra
                        ' legs send the first (NCNSPNCNID1, Symbol1).
                        Dim Contract As Utilities.ContractBase
                        Contract = CType(lintOrderLoop.ScriptDetail, Utilities.ContractBase)
                        If Controlnumber = 4 Then
                            mstrArr(Brokerage.Exchange) = CType(Contract.ExchangeId, String)
                            ' IIf evaluates both branches before choosing, so NCNSPNCNID2 and Id
                            ' are both read whatever the market. For example, MarketId 200 sends
                            ' NCNSPNCNID2, and any market other than 200 or 400 sends Id.
                            mstrArr(Brokerage.Token) = CType(IIf(Contract.MarketId = 200 OrElse Contract.MarketId = 400, Contract.NCNSPNCNID2, Contract.Id), String)
                            ' The NSE token source for the base leg depends on the contract Id,
                            ' not the market. Id 50000001 sends Token2, while Id 50000000 or below
                            ' sends Token.
                            If Contract.Id > 50000000 Then
                                mstrArr(Brokerage.NseToken) = CType(Contract.Token2, String)
                            Else
                                mstrArr(Brokerage.NseToken) = CType(Contract.Token, String)
                            End If
                            ' Market ids 200 and 400 are sent as MKT_DERIVATIVE_VALUE and
                            ' MKT_CURRENCY_VALUE respectively; any other id is sent unchanged.
                            If Contract.MarketId = 200 Then
                                mstrArr(Brokerage.Market) = CType(Constants.General.MKT_DERIVATIVE_VALUE, String)
                            ElseIf Contract.MarketId = 400 Then
                                mstrArr(Brokerage.Market) = CType(Constants.General.MKT_CURRENCY_VALUE, String)
                            Else
                                mstrArr(Brokerage.Market) = CType(Contract.MarketId, String)
                            End If
                            mstrArr(Brokerage.Symbol) = CType(IIf(Contract.MarketId = 200 OrElse Contract.MarketId = 400, Contract.Symbol2, Contract.Symbol), String)

                            ' Series carries the contract's InstrumentName, while equity legs send
                            ' an empty Series. The Instrument slot itself gets no value in this
                            ' method.
                            mstrArr(Brokerage.Series) = Contract.InstrumentName
                            mstrArr(Brokerage.OrderQty) = lintOrderLoop.txtqty.Text
                            mstrArr(Brokerage.OrderPrice) = lintOrderLoop.txtrate.Text

                            If lintOrderLoop.BuySell = "BUY" Then
                                mstrArr(Brokerage.BuySellIndicator) = CType(1, String)
                            Else
                                mstrArr(Brokerage.BuySellIndicator) = CType(2, String)

                            End If
                            ' Only a 200 or 400 contract in control 4 sets SpreadToken, to its own
                            ' Id; otherwise that slot stays Nothing.
                            If Contract.MarketId = 200 OrElse Contract.MarketId = 400 Then
                                mstrArr(Brokerage.SpreadToken) = CType(Contract.Id, String)
                            End If
                        Else
                            If (indx = 0) Then
                                indx = 19
                            End If
                            ' Extra legs take the first component id for 200 and 400 contracts.
                            ' Their NseToken is always Token, with no Id threshold as in the base
                            ' leg.
                            mstrArr(Brokerage.Token + indx) = CType(IIf(Contract.MarketId = 200 OrElse Contract.MarketId = 400, Contract.NCNSPNCNID1, Contract.Id), String)
                            mstrArr(Brokerage.NseToken + indx) = CType(Contract.Token, String)
                            If Contract.MarketId = 200 Then
                                mstrArr(Brokerage.Market + indx) = CType(Constants.General.MKT_DERIVATIVE_VALUE, String)
                            ElseIf Contract.MarketId = 400 Then
                                mstrArr(Brokerage.Market + indx) = CType(Constants.General.MKT_CURRENCY_VALUE, String)
                            Else
                                mstrArr(Brokerage.Market + indx) = CType(Contract.MarketId, String)
                            End If

                            mstrArr(Brokerage.Symbol + indx) = CType(IIf(Contract.MarketId = 200 OrElse Contract.MarketId = 400, Contract.Symbol1, Contract.Symbol), String)
                            mstrArr(Brokerage.Series + indx) = Contract.InstrumentName
                            mstrArr(Brokerage.OrderQty + indx) = lintOrderLoop.txtqty.Text
                            mstrArr(Brokerage.OrderPrice + indx) = lintOrderLoop.txtrate.Text

                            If lintOrderLoop.BuySell = "BUY" Then
                                mstrArr(Brokerage.BuySellIndicator + indx) = CType(1, String)
                            Else
                                mstrArr(Brokerage.BuySellIndicator + indx) = CType(2, String)
                            End If

                            ' The offset advances by 18 exactly as in GetNamesForBroker, so each
                            ' value lands under its name.
                            indx = 18 + indx
                        End If
                    End If
                End If
            Next

            ' Product is shared by all legs: CNC sends 2, and any other product type sends 1.
            If cboProductType.Text = Constants.General.PRODUCT_TYPE_CNC Then
                mstrArr(Brokerage.Product) = CType(2, String)
            Else
                mstrArr(Brokerage.Product) = CType(1, String)
            End If
            ' This is the number of visible legs counted in the loop.
            mstrArr(Brokerage.TotalMultiLegOrders) = CType(Counter, String)
            mstrArr(Brokerage.UsId) = CType(ctlbackofficeid.SubSelectedUserID, String)
            mstrArr(Brokerage.AdminUsId) = CType(gobjUtilityLoginDetails.UserId, String)
        Catch ex As Exception
            Logger.WriteLog("Multileg OrderEntry GetValuesForBroker" & ex.Message)
            ' Because Nothing is returned here, callers must check for it before pairing the
            ' values with the names.
            Return Nothing
        End Try


        Return mstrArr

    End Function

#End Region
#Region "Enum"


    ''' <summary>
    ''' Slot positions for the base leg in both arrays, from UsId = 0 to SpreadToken = 17. Size = 18
    ''' feeds the array length and is also the span each extra leg is shifted by. ZalvitroToken is
    ''' given neither a name nor a value in these methods.
    ''' </summary>
    Enum Brokerage
        UsId = 0
        AdminUsId
        Token
        NseToken
        ZalvitroToken
        BrokerId
        Exchange
        Market
        Series
        Symbol
        Segment
        Instrument
        Product
        BuySellIndicator
        OrderQty
        OrderPrice
        TotalMultiLegOrders
        SpreadToken
        Size
    End Enum
#End Region

    ''' <summary>
    ''' Checks every visible leg from control 4 downward and returns False at the first problem. The
    ''' reason goes into pstrReturnMessage, and for field errors focus moves to the offending box.
    ''' As a side effect it may load and store a leg's ScriptDetail, and it leaves the symbol and
    ''' market fields set for the legs it reached.
    ''' </summary>
    Public Function ValidateOrderForBrokerage(Optional ByRef pstrReturnMessage As String = "") As Boolean
        Try
            symbol1 = Nothing
            symbol2 = Nothing
            symbol3 = Nothing
            symbol4 = Nothing
            ' Legs are visited in the same order as in GetValuesForBroker: controls 4, 3, 2, 1
            ' when there are five controls.
            For intContractCounter As Integer = 1 To pnlBase.Controls.Count - 1
                Dim Counter As Integer = 5
                Counter = Counter - intContractCounter
                Dim objebCtlOrderEntryLoop As MultiLegOrderEntryControl
                Dim dblRate As Double = 10

                Dim objContract As Utilities.ContractBase = Nothing
                Dim equity As Utilities.SecurityBase = Nothing

                'To Validate two legs with Empty scrips

                If Not pnlBase.Controls(Counter).GetType().Name.ToUpper() = "CMPPANEL" Then
                    ' Controls whose type name is CMPPANEL are passed over by the check above;
                    ' every other control is cast to MultiLegOrderEntryControl.
                    objebCtlOrderEntryLoop = CType(pnlBase.Controls(Counter), MultiLegOrderEntryControl)
                    If Not objebCtlOrderEntryLoop.Visible Then
                        Continue For
                    End If

                    ' The required fields are checked in this order: buy/sell, quantity, rate.
                    ' Text that is only whitespace counts as empty.
                    If objebCtlOrderEntryLoop.cbobuysell.Text.Trim.Length = 0 Then
                        Dim strMsg As String = "Select Buy Or Sell."
                        pstrReturnMessage = strMsg
                        objebCtlOrderEntryLoop.cbobuysell.Focus()
                        Return False
                    End If
                    If objebCtlOrderEntryLoop.txtqty.Text.Trim.Length = 0 Then
                        Dim strMsg As String = "Please Enter Qty."
                        pstrReturnMessage = strMsg
                        objebCtlOrderEntryLoop.txtqty.Focus()
                        Return False
                    End If

                    If objebCtlOrderEntryLoop.txtrate.Text.Trim.Length = 0 Then
                        Dim strMsg As String = "Please Enter Rate."
                        pstrReturnMessage = strMsg
                        objebCtlOrderEntryLoop.txtrate.Focus()
                        Return False
                    End If


                    ' Script details are loaded only when the leg has none. The range is chosen
                    ' from the form-wide glngFNOToken, not from the leg: 65000000 uses market 200
                    ' and 75000000 uses 400. Exactly 50000000 or 70000000 falls to the plain
                    ' GetScript with the leg's own market.
                    If (objebCtlOrderEntryLoop.ScriptDetail Is Nothing) Then

                        If (glngFNOToken > 50000000 AndAlso glngFNOToken < 70000000) Then
                            Dim objuc As IScript = Nothing
                            objuc = mobjUtilityScip.GetScriptSpreads(Integer.Parse(gobjUtilityEMS.GetExchangeId(cboExchange.Text)), 200, objebCtlOrderEntryLoop.ScripId, "")
                            objebCtlOrderEntryLoop.ScriptDetail = objuc
                        ElseIf glngFNOToken > 70000000 Then
                            Dim objuc As IScript = Nothing
                            objuc = mobjUtilityScip.GetScriptSpreads(Integer.Parse(gobjUtilityEMS.GetExchangeId(cboExchange.Text)), 400, objebCtlOrderEntryLoop.ScripId, "")
                            objebCtlOrderEntryLoop.ScriptDetail = objuc
                        Else
                            Dim objuc As IScript = Nothing
                            objuc = mobjUtilityScip.GetScript(Integer.Parse(gobjUtilityEMS.GetExchangeId(cboExchange.Text)), CInt(gobjUtilityEMS.GetMarketId(objebCtlOrderEntryLoop.Market)), objebCtlOrderEntryLoop.ScripId, "")
                            objebCtlOrderEntryLoop.ScriptDetail = objuc
                        End If

                    End If
                    ' Derivative, currency, 200 and 400 legs are treated as contracts, and equity
                    ' legs as securities. Legs of any other market set neither, so they skip the
                    ' duplicate checks below.
                    If objebCtlOrderEntryLoop.ScriptDetail.MarketId = Constants.General.MKT_DERIVATIVE_VALUE OrElse objebCtlOrderEntryLoop.ScriptDetail.MarketId = 200 OrElse objebCtlOrderEntryLoop.ScriptDetail.MarketId = 400 OrElse objebCtlOrderEntryLoop.ScriptDetail.MarketId = Constants.General.MKT_CURRENCY_VALUE Then
                        objContract = CType(objebCtlOrderEntryLoop.ScriptDetail, Utilities.ContractBase)
                    ElseIf objebCtlOrderEntryLoop.ScriptDetail.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                        'Cash
                        equity = CType(objebCtlOrderEntryLoop.ScriptDetail, Utilities.SecurityBase)
                    End If
                    ' This is the token limit for contracts on the USE, ZALVITRO or NSE exchanges:
                    ' a token of 10000000 or more is refused. MKT_CURRENCY_VALUE legs are exempted
                    ' by the next test.
                    If objebCtlOrderEntryLoop.ScriptDetail.MarketId = Constants.General.MKT_DERIVATIVE_VALUE OrElse objebCtlOrderEntryLoop.ScriptDetail.MarketId = 200 OrElse objebCtlOrderEntryLoop.ScriptDetail.MarketId = 400 OrElse objebCtlOrderEntryLoop.ScriptDetail.MarketId = Constants.General.MKT_CURRENCY_VALUE OrElse objebCtlOrderEntryLoop.ScriptDetail.MarketId = Constants.General.MKT_COMMODITIES_VALUE OrElse objebCtlOrderEntryLoop.ScriptDetail.MarketId = Constants.General.MKT_SLB_VALUE Then
                        If objebCtlOrderEntryLoop.ScriptDetail.MarketId <> Constants.General.MKT_CURRENCY_VALUE Then
                            If mintExchangeId = Constants.General.EX_USE_VALUE OrElse mintExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse mintExchangeId = Constants.General.EX_NSE_VALUE Then
                                If objebCtlOrderEntryLoop.ScriptDetail.Token >= 10000000 Then
                                    Dim strMsg As String = "Order Entry Not Allowed For The Scrip"
                                    pstrReturnMessage = strMsg
                                    Return False
                                End If
                            End If
                        End If
                    End If
                    ' The quantity is accepted only when the validator's reply, once trimmed,
                    ' matches Success ignoring case. Any other reply is shown to the user,
                    ' prefixed with Quantity.
                    Dim strmsg1 As String = Utilities.UtilityValidateChar.ValidateVolume(CStr(objebCtlOrderEntryLoop.txtqty.Text), 9999999999, 1, 0, False)

                    If strmsg1.Trim.ToUpper() <> "Success".ToUpper() Then
                        pstrReturnMessage = "Quantity" & " : " & strmsg1
                        objebCtlOrderEntryLoop.txtqty.Focus()
                        Return False
                    End If
                    ' Currency legs (MKT_CURRENCY_VALUE or 400) pass 4 where other legs pass 2 for
                    ' the same argument. The reply is judged the same way as for the quantity
                    ' check.
                    If objebCtlOrderEntryLoop.ScriptDetail.MarketId = Constants.General.MKT_CURRENCY_VALUE OrElse objebCtlOrderEntryLoop.ScriptDetail.MarketId = 400 Then
                        strmsg1 = Utilities.UtilityValidateChar.ValidatePrice(CStr(objebCtlOrderEntryLoop.txtrate.Text), 9999999999.0, -9999999999.0, 4, True)
                    Else
                        strmsg1 = Utilities.UtilityValidateChar.ValidatePrice(CStr(objebCtlOrderEntryLoop.txtrate.Text), 9999999999.0, -9999999999.0, 2, True)
                    End If
                    If strmsg1.Trim.ToUpper() <> "Success".ToUpper() Then
                        objebCtlOrderEntryLoop.txtrate.Focus()
                        pstrReturnMessage = strmsg1
                        Return False
                    End If

                    ' The back office id and client type are form-level values, yet they are
                    ' checked inside the loop. They are therefore only reached once the first
                    ' visible leg has passed its own field checks, and they fail there.
                    If ctlbackofficeid.MyTextData.Trim.Length = 0 Then
                        Dim strMsg As String = "Please enter a BackOfficeId"
                        pstrReturnMessage = strMsg
                        ctlbackofficeid.Focus()
                        Return False
                    End If

                    ' The client type may be left blank only for PRO orders.
                    If cboProClient.Text <> Constants.General.PRO AndAlso cboClientType.Text = "" Then
                        Dim strMsg As String = "Please Select Client Type."
                        pstrReturnMessage = strMsg
                        cboClientType.Focus()
                        Return False
                    End If
                    ' For contract legs, the duplicate check applies only when the contract Id is
                    ' below 50000000. A contract at or above that value records no symbol, so it
                    ' is neither compared nor clashed with.
                    If Not (objContract Is Nothing) Then
                        'Check for Same Scrips
                        If objContract.Id < 50000000 Then
                            ' Legs are visited from 4 down to 1, so symbol4 is set before symbol3
                            ' is compared. Each leg is compared with every leg recorded before it
                            ' in this call.
                            If Counter = 4 Then
                                ' The market used to pick the symbol comes from the leg's Market
                                ' text through GetMarketId, not from ScriptDetail. For a contract
                                ' leg in a non-equity market, the contract Name is used.
                                mkt4 = CInt(gobjUtilityEMS.GetMarketId(objebCtlOrderEntryLoop.Market))
                                If mkt4 = Constants.General.MKT_EQUITY_VALUE Then
                                    symbol4 = equity.Symbol
                                Else
                                    symbol4 = objContract.Name
                                End If

                            ElseIf Counter = 3 Then
                                mkt3 = CInt(gobjUtilityEMS.GetMarketId(objebCtlOrderEntryLoop.Market))
                                If mkt3 = Constants.General.MKT_EQUITY_VALUE Then
                                    symbol3 = equity.Symbol
                                Else
                                    symbol3 = objContract.Name
                                End If
                                ' The symbol fields are class members. They are cleared at the
                                ' start of each call, so a hidden leg holds no symbol.
                                If symbol4 = symbol3 Then
                                    Dim strMsg As String = "Scrips can't be same for different legs. "
                                    pstrReturnMessage = strMsg
                                    Return False
                                End If
                            ElseIf Counter = 2 Then
                                mkt2 = CInt(gobjUtilityEMS.GetMarketId(objebCtlOrderEntryLoop.Market))
                                If mkt2 = Constants.General.MKT_EQUITY_VALUE Then
                                    symbol2 = equity.Symbol
                                Else
                                    symbol2 = objContract.Name
                                End If
                                ' Example: legs 4 and 3 hold X and Y. Leg 2 set to X matches
                                ' symbol4 and is refused.
                                If symbol2 = symbol4 OrElse symbol2 = symbol3 Then
                                    Dim strMsg As String = "Scrips can't be same for different legs. "
                                    pstrReturnMessage = strMsg
                                    Return False
                                End If
                            Else
                                mkt1 = CInt(gobjUtilityEMS.GetMarketId(objebCtlOrderEntryLoop.Market))
                                If mkt1 = Constants.General.MKT_EQUITY_VALUE Then
                                    symbol1 = equity.Symbol
                                Else
                                    symbol1 = objContract.Name
                                End If
                                If symbol1 = symbol4 OrElse symbol1 = symbol3 OrElse symbol1 = symbol2 Then
                                    Dim strMsg As String = "Scrips can't be same for different legs. "
                                    pstrReturnMessage = strMsg
                                    Return False
                                End If
                            End If
                        End If


                    End If
                    ' Equity legs follow the same record-and-compare steps by position. An equity
                    ' symbol and a contract Name with the same text therefore count as a
                    ' duplicate.
                    If Not (equity Is Nothing) Then
                        If Counter = 4 Then
                            mkt4 = CInt(gobjUtilityEMS.GetMarketId(objebCtlOrderEntryLoop.Market))
                            If mkt4 = Constants.General.MKT_EQUITY_VALUE Then
                                symbol4 = equity.Symbol
                            Else
                                symbol4 = objContract.Name
                            End If

                        ElseIf Counter = 3 Then
                            mkt3 = CInt(gobjUtilityEMS.GetMarketId(objebCtlOrderEntryLoop.Market))
                            If mkt3 = Constants.General.MKT_EQUITY_VALUE Then
                                symbol3 = equity.Symbol
                            Else
                                symbol3 = objContract.Name
                            End If
                            If symbol4 = symbol3 Then
                                Dim strMsg As String = "Scrips can't be same for different legs. "
                                pstrReturnMessage = strMsg
                                Return False
                            End If
                        ElseIf Counter = 2 Then
                            mkt2 = CInt(gobjUtilityEMS.GetMarketId(objebCtlOrderEntryLoop.Market))
                            If mkt2 = Constants.General.MKT_EQUITY_VALUE Then
                                symbol2 = equity.Symbol
                            Else
                                symbol2 = objContract.Name
                            End If
                            If symbol2 = symbol4 OrElse symbol2 = symbol3 Then
                                Dim strMsg As String = "Scrips can't be same for different legs. "
                                pstrReturnMessage = strMsg
                                Return False
                            End If
                        Else
                            mkt1 = CInt(gobjUtilityEMS.GetMarketId(objebCtlOrderEntryLoop.Market))
                            If mkt1 = Constants.General.MKT_EQUITY_VALUE Then
                                symbol1 = equity.Symbol
                            Else
                                symbol1 = objContract.Name
                            End If
                            If symbol1 = symbol4 OrElse symbol1 = symbol3 OrElse symbol1 = symbol2 Then
                                Dim strMsg As String = "Scrips can't be same for different legs. "
                                pstrReturnMessage = strMsg
                                Return False
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' Any exception raised in the checks or the script lookups ends validation with a
            ' generic message and False.
            Logger.WriteLog("Error in ValidateOrderForBrokerage of FrmMultilegOrderEntryPanel " & ex.Message.ToString())
            pstrReturnMessage = "Unable to validate the order."
            Return False
        End Try

        Return True

    End Function
End Class
