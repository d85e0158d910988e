' Sets up the futures buy/sell order-entry form's controls from the current exchange, market, mode
' and book type. It decides which field gets focus after price entry, which inputs are enabled or
' visible, and the buy/sell colouring and save-button caption. Every routine reads its rules from
' mobjOrderEntry (mode, state, exchange and market IDs, contract info, preference settings) and
' from the current text of the form's combos, so those must be set before calling.
' EnableDisableControls, VisibleInvisiblePanel and EnableDisableEditableControls each write
' overlapping controls such as txtDisclosedVolume, txtTriggerPrice and cboCPCode, so whichever
' runs last decides their final state. SetBuySellIndicator stores the side on mobjOrderEntry and
' then repaints through SetBuySellIndicatorColor.
Imports System.Drawing
Imports System.Drawing.Color
Imports System.Windows.Forms.Form
Imports System.Windows.Forms


Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl


#Region "Local Variables"

  
#End Region

#Region "Member functions"

    ''' <summary>
    ''' Moves focus according to preference setting 30, the field to land on after price, matched
    ''' case-insensitively after trimming; an empty or unrecognised value falls through to the
    ''' volume box. In Create mode it then recomputes the read-only quantity from the lot count. Any
    ''' exception, such as CDbl on non-numeric price text, is swallowed by the empty Catch, and that
    ''' also skips the quantity step.
    ''' </summary>
    Public Sub setFocusOnControl()

        Try
            Dim lstrFocusOnFieldAfterPrice As String = ""
            Dim lintDecimalLimit As Integer
            Dim lintDecimalPosition As Integer

            If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(30).Trim()) Then
                lstrFocusOnFieldAfterPrice = mobjOrderEntry.OrderPrefSettings(30).Trim()
            End If

            If lstrFocusOnFieldAfterPrice.Trim().ToUpper = "QUANTITY" OrElse lstrFocusOnFieldAfterPrice.Trim().ToUpper = "LOT" Then
                txtVolume.Focus()
                txtVolume.SelectAll()
            ElseIf lstrFocusOnFieldAfterPrice.Trim().ToUpper = "PRICE" Then
                ' Preference setting 20 gives how many trailing price characters to highlight; it
                ' stays 0 when blank, and non-numeric text makes CInt throw into the Catch.
                lintDecimalLimit = 0
                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(20).Trim()) Then
                    lintDecimalLimit = CInt(mobjOrderEntry.OrderPrefSettings(20))
                End If

                If mobjOrderEntry.Market = Constants.General.MKT_CURRENCY Then
                    ' For currency, the last lintDecimalLimit characters are selected only when
                    ' the price has more than five characters and its value is at least the limit,
                    ' e.g. "74.1250" with limit 4 selects "1250". Select does not call Focus, so
                    ' this branch highlights without moving focus.
                    If txtPrice.Text.Length > 5 AndAlso CDbl(txtPrice.Text) >= lintDecimalLimit Then
                        If lintDecimalLimit > 0 Then
                            txtPrice.Select(txtPrice.Text.Length - lintDecimalLimit, lintDecimalLimit)
                        Else
                            ' When txtPrice is disabled, txtProcPerc takes focus instead; the same
                            ' fallback repeats in every price branch below.
                            If Not txtPrice.Enabled Then
                                txtProcPerc.Focus()
                                txtProcPerc.SelectAll()
                            Else
                                txtPrice.Focus()
                                txtPrice.SelectAll()
                            End If
                        End If
                    Else
                        If Not txtPrice.Enabled Then
                            txtProcPerc.Focus()
                            txtProcPerc.SelectAll()
                        Else
                            txtPrice.Focus()
                            txtPrice.SelectAll()
                        End If
                    End If
                ElseIf ((mobjOrderEntry.Exchange = Constants.General.EX_ZALVITRO OrElse mobjOrderEntry.Exchange = constants.General.EX_NSE) AndAlso mobjOrderEntry.MarketID = constants.General.MKT_COMMODITIES_VALUE) Then
                    ' Blank text, a lone minus sign and a zero price skip digit selection and get
                    ' the plain fallback.
                    If Not String.IsNullOrEmpty(txtPrice.Text.Trim()) AndAlso txtPrice.Text.Trim() <> "-" AndAlso Math.Abs(CDbl(txtPrice.Text.Trim())) > 0 Then
                        If Not String.IsNullOrEmpty(lintDecimalLimit) AndAlso lintDecimalLimit <> 0 Then

                            ' When TickSize/10000 is below 1, or above 1 with a dot past the first
                            ' character, the trailing characters are selected. A ratio of exactly
                            ' 1, or above 1 with no such dot, goes to the dot-relative logic in
                            ' the Else.
                            If (mobjOrderEntry.ContractInfo.TickSize / 10000 < 1 OrElse (mobjOrderEntry.ContractInfo.TickSize / 10000 > 1 AndAlso (txtPrice.Text.IndexOf(".") > 0))) Then

                                ' A positive DecimalLocator smaller than the limit caps the
                                ' selection length. Math.Max keeps the start at 0 for short text;
                                ' e.g. "1234.50" with limit 2 and locator 0 selects "50".
                                If mobjOrderEntry.ContractInfo.DecimalLocator > 0 AndAlso lintDecimalLimit > mobjOrderEntry.ContractInfo.DecimalLocator Then
                                    txtPrice.Select(Math.Max(0, txtPrice.Text.Length - mobjOrderEntry.ContractInfo.DecimalLocator), mobjOrderEntry.ContractInfo.DecimalLocator)
                                Else
                                    txtPrice.Select(Math.Max(0, txtPrice.Text.Length - lintDecimalLimit), lintDecimalLimit)
                                End If
                            Else
                                ' Here the selection is anchored at the decimal point; if the
                                ' limit or DecimalLocator exceeds the number of characters before
                                ' the dot, the whole text is selected instead.
                                lintDecimalPosition = txtPrice.Text.IndexOf(".")
                                If lintDecimalPosition > 0 Then
                                    If lintDecimalLimit > lintDecimalPosition OrElse mobjOrderEntry.ContractInfo.DecimalLocator > lintDecimalPosition Then
                                        txtPrice.Focus()
                                        txtPrice.SelectAll()

                                    Else
                                        If mobjOrderEntry.ContractInfo.DecimalLocator > 0 AndAlso lintDecimalLimit > mobjOrderEntry.ContractInfo.DecimalLocator Then
                                            ' Selects the DecimalLocator characters just before
                                            ' the dot; e.g. "12345.0" with limit 4 and locator 2
                                            ' has the dot at 5 and selects "45".
                                            txtPrice.Select(lintDecimalPosition - mobjOrderEntry.ContractInfo.DecimalLocator, mobjOrderEntry.ContractInfo.DecimalLocator)
                                        Else
                                            txtPrice.Select(txtPrice.Text.Length - lintDecimalLimit, lintDecimalLimit)
                                        End If
                                    End If
                                Else
                                    txtPrice.Focus()
                                    txtPrice.SelectAll()
                                End If
                            End If
                        Else
                            If Not txtPrice.Enabled Then
                                txtProcPerc.Focus()
                                txtProcPerc.SelectAll()
                            Else
                                txtPrice.Focus()
                                txtPrice.SelectAll()
                            End If
                        End If
                    Else
                        If Not txtPrice.Enabled Then
                            txtProcPerc.Focus()
                            txtProcPerc.SelectAll()
                        Else
                            txtPrice.Focus()
                            txtPrice.SelectAll()
                        End If
                    End If
                Else
                    If Not txtPrice.Enabled Then
                        txtProcPerc.Focus()
                        txtProcPerc.SelectAll()
                    Else
                        txtPrice.Focus()
                        txtPrice.SelectAll()
                    End If
                End If
            ElseIf lstrFocusOnFieldAfterPrice.Trim().ToUpper = "LOGINID" Then
                ctlBackOfficeId.Focus()
            ElseIf lstrFocusOnFieldAfterPrice.Trim().ToUpper = "ORDER TYPE" Then
                cboBookType.Focus()
                cboBookType.SelectAll()
            Else
                txtVolume.SelectAll()
                txtVolume.Focus()
            End If

            ' txtQtyMCX is enabled only long enough to set its text, then disabled again. When the
            ' quantity label reads "&Lot", the volume box holds lots, and the shown quantity is
            ' lots times BoardLotQuantity (MCX, ZALVITRO commodities) or TradingLot (NSE
            ' commodities); e.g. 3 lots with a board lot of 100 gives "300". The volume text is
            ' converted implicitly, so non-numeric text throws into the Catch.
            If (mobjOrderEntry.Mode = constants.Order.Mode.Create) Then
                If Not (txtQtyMCX.Enabled) Then
                    txtQtyMCX.Enabled = True
                End If
                If (mobjOrderEntry.ExchangeID = Constants.General.EX_MCX_VALUE) AndAlso (lblQuantity.Text = "&Lot") Then
                    txtQtyMCX.Text = CInt((txtVolume.Text * mobjOrderEntry.ContractInfo.BoardLotQuantity))
                ElseIf (mobjOrderEntry.ExchangeID = Constants.General.EX_ZALVITRO_VALUE) AndAlso (mobjOrderEntry.MarketID = Constants.General.MKT_COMMODITIES_VALUE) AndAlso (lblQuantity.Text = "&Lot") Then
                    txtQtyMCX.Text = CInt((txtVolume.Text * mobjOrderEntry.ContractInfo.BoardLotQuantity))
                ElseIf (mobjOrderEntry.ExchangeID = Constants.General.EX_NSE_VALUE) AndAlso (mobjOrderEntry.MarketID = Constants.General.MKT_COMMODITIES_VALUE) AndAlso (lblQuantity.Text = "&Lot") Then
                    txtQtyMCX.Text = CInt((txtVolume.Text * mobjOrderEntry.ContractInfo.TradingLot))
                End If
                txtQtyMCX.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Applies pblnEnable to most order inputs at once. txtPrice is left unchanged for SLB markets
    ''' and for MKT or SLM book types, and txtDisclosedVolume is left unchanged for NSE derivatives,
    ''' so those keep whatever state they already had.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)

        cboExchange.Enabled = pblnEnable
        cboProductType.Enabled = pblnEnable
        txtVolume.Enabled = pblnEnable

        If ((ctlContractSelector.MarketId <> Constants.General.MKT_SLB_VALUE) AndAlso ((cboBookType.Text <> Constants.General.ORDER_TYPE_MKT) AndAlso (cboBookType.Text <> Constants.General.ORDER_TYPE_SLM))) Then
            txtPrice.Enabled = pblnEnable
        End If

        ' SLB markets always clear and disable txtProcPerc, whatever pblnEnable is;
        ' txtTriggerPrice is toggled only outside SLB.
        If ctlContractSelector.MarketId = Constants.General.MKT_SLB_VALUE Then
            txtProcPerc.Text = ""
            txtProcPerc.Enabled = False
        Else
            txtTriggerPrice.Enabled = pblnEnable
        End If

        cboMarket.Enabled = pblnEnable

        If (mobjOrderEntry.ExchangeID <> constants.General.EX_NSE_VALUE OrElse mobjOrderEntry.MarketID <> constants.General.MKT_DERIVATIVE_VALUE) Then
            txtDisclosedVolume.Enabled = pblnEnable
        End If
        cboRetensionStatus.Enabled = pblnEnable
        dtpGoodTillDate.Enabled = pblnEnable

        cboCPCode.Enabled = pblnEnable
        txtUserRemarks.Enabled = pblnEnable
        ' In View state btnSaveOrder's visibility is left alone unless the form serves bulk
        ' orders.
        If Not (mobjOrderEntry.OrderEntryState = constants.Order.State.View) OrElse mobjOrderEntry.UsedForBulkOrders Then
            btnSaveOrder.Visible = pblnEnable
        End If
        ' Only an enabling call hides btnSaveModifiedOrder; a disabling call leaves it as it was.
        If (pblnEnable) Then
            btnSaveModifiedOrder.Visible = Not (pblnEnable)
        End If

        txtGTD.Enabled = pblnEnable
        dtpGoodTillDate.Enabled = pblnEnable
        cboProClient.Enabled = pblnEnable

        ' Outside Modify mode this overrides the earlier cboCPCode setting regardless of
        ' pblnEnable. On ZALVITRO it is enabled only with gblnInstitutionalOrders, and on other
        ' exchanges it is always enabled.
        If ((mobjOrderEntry.Mode <> constants.Order.Mode.Modify)) Then
            If (gblnInstitutionalOrders AndAlso (mobjOrderEntry.ExchangeID = constants.General.EX_ZALVITRO_VALUE)) OrElse (mobjOrderEntry.ExchangeID <> constants.General.EX_ZALVITRO_VALUE) Then
                cboCPCode.Enabled = True
            Else
                cboCPCode.Enabled = False
            End If
        End If

    End Sub


    ''' <summary>
    ''' Visible Invisible Panel just for this screen
    ''' pstr1=Exchange
    ''' pstr2= Market
    ''' </summary>
    ''' <param name="pstrExchange"></param>
    ''' <param name="pstrMarket"></param>
    ''' <remarks></remarks>
    Private Sub VisibleInvisiblePanel(ByVal pstrExchange As String, ByVal pstrMarket As String)

        cboRetensionStatus.Visible = True
        ' The arguments are converted to IDs for the later checks. The first disclosed-volume test
        ' instead reads cboExchange.Text and mobjOrderEntry.Market, so it follows the form's
        ' current state rather than the arguments.
        Dim lstrExchange As String = gobjUtilityEMS.GetExchangeId(pstrExchange)
        Dim lstrMarket As String = gobjUtilityEMS.GetMarketId(pstrMarket)

        ' NSE commodities clear and disable disclosed volume for SL and SLM orders and otherwise
        ' enable it, keeping any existing text. Elsewhere the field is always cleared, and it is
        ' disabled only for NSE derivatives.
        If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = constants.General.EX_NSE_VALUE AndAlso gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = constants.General.MKT_COMMODITIES_VALUE Then
            If cboBookType.Text.Trim().ToUpper() = constants.General.ORDER_TYPE_SL.ToUpper() OrElse cboBookType.Text.Trim().ToUpper() = constants.General.ORDER_TYPE_SLM.ToUpper() Then
                txtDisclosedVolume.Text = ""
                txtDisclosedVolume.Enabled = False
            Else
                txtDisclosedVolume.Enabled = True
            End If
        Else
            If lstrExchange <> constants.General.EX_NSE_VALUE OrElse lstrMarket <> constants.General.MKT_DERIVATIVE_VALUE Then
                txtDisclosedVolume.Enabled = True
                txtDisclosedVolume.Text = ""
            Else
                txtDisclosedVolume.Text = ""
                txtDisclosedVolume.Enabled = False
            End If
        End If

        ' Strike price and option type are shown for NSE non-commodity, ZALVITRO, NCDEX, MCX, NSE
        ' commodities and DGCX, and hidden for NMCE. Any other exchange leaves them unchanged.
        If (lstrExchange = Constants.General.EX_NSE_VALUE AndAlso lstrMarket <> Constants.General.MKT_COMMODITIES_VALUE) OrElse (lstrExchange = Constants.General.EX_ZALVITRO_VALUE) Then
            ctlContractSelector.ShowStrikePrice() = True
            ctlContractSelector.ShowOptionType() = True
        ElseIf (lstrExchange = Constants.General.EX_NCDEX_VALUE) Then
            ctlContractSelector.ShowStrikePrice() = True
            ctlContractSelector.ShowOptionType() = True
        ElseIf (lstrExchange = Constants.General.EX_NMCE_VALUE) Then
            ctlContractSelector.ShowStrikePrice() = False
            ctlContractSelector.ShowOptionType() = False
        ElseIf (lstrExchange = Constants.General.EX_MCX_VALUE OrElse (lstrExchange = constants.General.EX_NSE_VALUE AndAlso lstrMarket = Constants.General.MKT_COMMODITIES_VALUE) OrElse lstrExchange = constants.General.EX_DGCX_VALUE) Then
            ctlContractSelector.ShowStrikePrice() = True
            ctlContractSelector.ShowOptionType() = True
        End If

        ' Same CP code rule as the closing block of EnableDisableControls, so either call leaves
        ' cboCPCode in the same state outside Modify mode.
        If ((mobjOrderEntry.Mode <> constants.Order.Mode.Modify)) Then
            If (gblnInstitutionalOrders AndAlso (mobjOrderEntry.ExchangeID = constants.General.EX_ZALVITRO_VALUE)) OrElse (mobjOrderEntry.ExchangeID <> constants.General.EX_ZALVITRO_VALUE) Then
                cboCPCode.Enabled = True
            Else
                cboCPCode.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles the fields editable on an existing order. The contract selector is always disabled,
    ''' whatever pblnEnable is.
    ''' </summary>
    Private Sub EnableDisableEditableControls(ByVal pblnEnable As Boolean)

        txtVolume.Enabled = pblnEnable
        ctlContractSelector.Enabled = False

        If (ctlContractSelector.MarketId <> Constants.General.MKT_SLB_VALUE) Then
            ' In Modify mode a MKT order leaves txtPrice unchanged through the empty Then branch.
            If mobjOrderEntry.Mode = constants.Order.Mode.Modify AndAlso (cboBookType.SelectedItem.ToString() = Constants.General.ORDER_TYPE_MKT) Then
            Else
                txtPrice.Enabled = pblnEnable
            End If
        End If

        If ctlContractSelector.MarketId = Constants.General.MKT_SLB_VALUE Then
            txtProcPerc.Text = ""
            txtProcPerc.Enabled = False
        Else
            ' Trigger price is editable only for SL orders. Any other book type disables it, and
            ' with no selected book type it is left unchanged.
            If Not IsNothing(cboBookType.SelectedItem) Then
                If (cboBookType.SelectedItem.ToString() = Constants.General.ORDER_TYPE_SL) Then
                    txtTriggerPrice.Enabled = pblnEnable
                Else
                    txtTriggerPrice.Enabled = False
                End If
            End If
        End If

        ' In Modify mode this only ever shows and enables btnSaveModifiedOrder, never hides it; in
        ' other modes it follows pblnEnable. View state skips the block unless the form serves
        ' bulk orders.
        If (mobjOrderEntry.OrderEntryState <> constants.Order.State.View) OrElse mobjOrderEntry.UsedForBulkOrders Then
            If (mobjOrderEntry.Mode = constants.Order.Mode.Modify) Then
                If (pblnEnable) Then
                    btnSaveModifiedOrder.Enabled = pblnEnable
                    btnSaveModifiedOrder.Visible = pblnEnable
                End If
            Else
                btnSaveModifiedOrder.Enabled = pblnEnable
                btnSaveModifiedOrder.Visible = pblnEnable
            End If
        End If

        ' Disclosed volume first follows pblnEnable. The checks below then force it cleared and
        ' off for NSE commodities SL/SLM orders and for all NSE derivatives.
        txtDisclosedVolume.Enabled = pblnEnable


        If (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = constants.General.EX_NSE_VALUE AndAlso gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = constants.General.MKT_COMMODITIES_VALUE) Then
            If cboBookType.Text.Trim().ToUpper() = constants.General.ORDER_TYPE_SL.ToUpper() OrElse cboBookType.Text.Trim().ToUpper() = constants.General.ORDER_TYPE_SLM.ToUpper() Then
                txtDisclosedVolume.Text = ""
                txtDisclosedVolume.Enabled = False
            End If
        End If

        If (mobjOrderEntry.ExchangeID = constants.General.EX_NSE_VALUE AndAlso mobjOrderEntry.MarketID = constants.General.MKT_DERIVATIVE_VALUE) Then
            txtDisclosedVolume.Text = ""
            txtDisclosedVolume.Enabled = False
        End If

        cboRetensionStatus.Enabled = pblnEnable

        ' MCX commodities LIMIT orders clear and disable the trigger price, overriding the SL rule
        ' above.
        If ctlContractSelector.ExchangeId = Constants.General.EX_MCX_VALUE AndAlso ctlContractSelector.MarketId = Constants.General.MKT_COMMODITIES_VALUE AndAlso cboBookType.Text = Constants.General.ORDER_TYPE_LIMIT Then
            txtTriggerPrice.Text = ""
            txtTriggerPrice.Enabled = False
        End If

        ' A ZALVITRO OCO order forces the trigger price on even when pblnEnable is False, so this must
        ' stay last.
        If (ctlContractSelector.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso ctlContractSelector.MarketId <> Constants.General.MKT_SLB_VALUE AndAlso cboBookType.Text = Constants.General.ORDER_TYPE_OCO) Then
            txtTriggerPrice.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' The side is stored before recolouring because SetBuySellIndicatorColor reads it back from
    ''' mobjOrderEntry.
    ''' </summary>
    Public Sub SetBuySellIndicator(ByVal pstrBuySellIndicator As String)
        mobjOrderEntry.BuySellIndicator = pstrBuySellIndicator
        SetBuySellIndicatorColor()

    End Sub

    ''' <summary>
    ''' Matches the side case-insensitively against BUY and SELL; a value matching neither changes
    ''' no colour or caption. Layout of the contract selector is suspended around the changes and
    ''' resumed at the end.
    ''' </summary>
    Private Sub SetBuySellIndicatorColor()
        Dim lstrOldColor As String
        Dim lstrNewColor As String

        ctlContractSelector.SuspendLayout()

        If mobjOrderEntry.BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
            lstrOldColor = "#726ed6"
            ' Colours are compared by Name, so the repaint is skipped only when BackColor is the
            ' named Navy colour. A colour built by FromHtml from a hex string has a hex-style
            ' name, so it is repainted on each call.
            If Not BackColor.Name = Navy.Name Then
                BackColor = ColorTranslator.FromHtml(lstrOldColor) 
                ctlContractSelector.BackColor = ColorTranslator.FromHtml(lstrOldColor)
            End If
            ' Instruments whose name contains "SLBINS" get Borrow/Lend captions instead of
            ' Buy/Sell.
            If ctlContractSelector.InstrumentName.Contains("SLBINS") Then
                btnSaveOrder.Text = "Borrow"
            Else
                btnSaveOrder.Text = "Buy"
            End If
        ElseIf mobjOrderEntry.BuySellIndicator.ToUpper = Constants.General.SELL.ToUpper Then
            lstrNewColor = "#d66e83"
            If Not BackColor.Name = Red.Name Then
                BackColor = ColorTranslator.FromHtml(lstrNewColor) 
                ctlContractSelector.BackColor = ColorTranslator.FromHtml(lstrNewColor)
            End If
            If ctlContractSelector.InstrumentName.Contains("SLBINS") Then
                btnSaveOrder.Text = "Lend"
            Else
                btnSaveOrder.Text = "Sell"
            End If
        End If

        ' Outside Modify mode, an existing CP code table is detached from the combo on every side
        ' change.
        If Not dtCPCodes Is Nothing AndAlso mobjOrderEntry.Mode <> constants.Order.Mode.Modify Then
            cboCPCode.DataSource = Nothing
        End If
        ctlContractSelector.ResumeLayout()
       
    End Sub

#End Region
End Class
End Namespace
