' Drives one leg of a multi-leg order screen: side, market, scrip, quantity, rate and expiry are
' properties over its boxes, and a label shows rate times quantity. Several scrip ID/code combo
' pairs are stacked in one place; the market combo brings one pair to the front and, in most
' branches, gives it the tab stops. Choosing in that pair looks the contract up through the shared
' UtilityScript instance and refreshes ScriptDetail, quantity and expiry; an ID choice in any of
' the three pairs bound at load also sends OpenMBP. Arrow keys step quantity by board lot and
' price by tick, both read from ScriptDetail, which must be set first. Refresh flags keep the
' selection handlers from re-entering each other.
Imports Constants.General
Imports Infrastructure

Imports System.Text

Imports Utilities

Public Class MultiLegOrderEntryControl

    ''' <summary>
    ''' Shared by every instance of the control, so all legs read the same scrip tables and run
    ''' their contract lookups through this one object from GetInstance. The Populate methods key
    ''' into its DTEXMKTINSTNMwise table set.
    ''' </summary>
    Public Shared mobjUtilityScip As Utilities.UtilitiesHelper.UtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance

    ''' <summary>
    ''' Styles the two read-only labels in white bold text, then binds the three ZALVITRO-side scrip
    ''' lists once. The generic pair is bound later through PopulateSymbols.
    ''' </summary>
    Private Sub MultiLegOrderEntryControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        lblAssetValue.ForeColor = Color.White
        lblTouchLine.ForeColor = Color.White
        lblTouchLine.Font = New Font(lblTouchLine.Font.FontFamily.Name, 10, FontStyle.Bold)
        lblAssetValue.Font = New Font(lblAssetValue.Font.FontFamily.Name, 10, FontStyle.Bold)
        ' The scrip lists of the ZALVITRO legs, which SetDefaultScript brings to the front.
        PopulateBSEEQSymbols()
        PopulateZALVITRODerSymbols()
        PopulateZALVITROCurrSymbols()
    End Sub
    ''' <summary>
    ''' Contract behind the leg. The key handlers cast it to SecurityBase or ContractBase by market
    ''' and read tick size, board lot and spread flag from it. The lookup handlers below replace it
    ''' on each selection.
    ''' </summary>
    Public Property ScriptDetail() As Utilities.IScript
    ''' <summary>
    ''' Token picks the lookup path. Above 50000000 the generic ID list shows Symbol1. The scrip
    ''' handlers send 50000001 to 70000000 to a market 200 spread lookup and anything higher to
    ''' market 400.
    ''' </summary>
    Public Property Token() As Integer
    Public Property IsAddFromMW() As Boolean
    ''' <summary>
    ''' Exchange used for every lookup in the generic pair and for choosing the market-combo branch.
    ''' PopulateMarket also drops equity from the combo when this is the NSE value.
    ''' </summary>
    Public Property ExchangeID() As Integer
    ''' <summary>
    ''' Step size for the quantity arrows, reloaded from ScriptDetail.BoardLotQuantity on each Up or
    ''' Down key.
    ''' </summary>
    Dim mlngBoardLotQuantity As Long = 1
    ''' <summary>
    ''' Guard for cboMkt_SelectedIndexChanged. While it is False the handler only records the
    ''' market, which lets it revert the combo text without running its checks a second time.
    ''' </summary>
    Public changeMarket As Boolean = True
    ''' <summary>
    ''' Market the combo held when its change handler last finished. It is restored when a
    ''' disallowed currency mix is chosen.
    ''' </summary>
    Dim mstrLastMarket As String = ""
    ''' <summary>
    ''' Raw tick size from the contract, reloaded on every key in the rate box before it is scaled.
    ''' </summary>
    Dim mdblTickSize As Double
    ''' <summary>
    ''' Reads and writes the buy/sell combo and recolours the whole control. A trimmed,
    ''' case-insensitive "BUY" gives the blue-violet back colour; any other text, including an empty
    ''' one, gives the orange one.
    ''' </summary>
    Public Property BuySell() As String
        Get
            Return cbobuysell.Text
        End Get
        Set(ByVal value As String)
            cbobuysell.Text = value
            If value.Trim.ToUpper = "BUY" Then
                Me.ControlBackColour = System.Drawing.Color.FromArgb(128, 128, 255)
            Else
                Try
                    Me.ControlBackColour = System.Drawing.Color.FromArgb(255, 128, 64)
                Catch ex As Exception
                    txtrate.Text = ""
                    lblTouchLine.Text = ""
                    Me.ControlBackColour = System.Drawing.Color.FromArgb(255, 128, 64)
                End Try

            End If
        End Set
    End Property

    ''' <summary>
    ''' Writing a rate also copies it to the touch-line label. The TextChanged handler on the rate
    ''' box then recalculates the asset value.
    ''' </summary>
    Public Property Rate() As String
        Get
            Return txtrate.Text
        End Get
        Set(ByVal value As String)
            txtrate.Text = value
            lblTouchLine.Text = value
        End Set
    End Property

    Public Property Qty() As String
        Get
            Return txtqty.Text
        End Get
        Set(ByVal value As String)
            txtqty.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Private wrapper over BackColor, written only by the BuySell setter.
    ''' </summary>
    Private Property ControlBackColour() As System.Drawing.Color
        Get
            Return Me.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me.BackColor = value
        End Set
    End Property
    Public Property UniqueIdentifier() As String

    Public Property Market() As String
        Get
            Return cboMkt.Text
        End Get
        Set(ByVal value As String)
            cboMkt.Text = value
        End Set
    End Property

    Public Property ScripId() As String
        Get
            Return txtScriptID.Text
        End Get
        Set(ByVal value As String)
            txtScriptID.Text = value
        End Set
    End Property

    Public Property ScripCode() As String
        Get
            Return txtscripCode.Text
        End Get
        Set(ByVal value As String)
            txtscripCode.Text = value
        End Set
    End Property

    Public Property DerScripId() As String
        Get
            Return txtDerScripID.Text
        End Get
        Set(ByVal value As String)
            txtDerScripID.Text = value
        End Set
    End Property

    Public Property DerScripCode() As String
        Get
            Return txtDerScripcode.Text
        End Get
        Set(ByVal value As String)
            txtDerScripcode.Text = value
        End Set
    End Property

    Public Property ZALVITRODerScripId() As String
        Get
            Return txtZALVITRODerScripId.Text
        End Get
        Set(ByVal value As String)
            txtZALVITRODerScripId.Text = value
        End Set
    End Property

    Public Property ZALVITRODerScripCode() As String
        Get
            Return txtZALVITRODerScripCode.Text
        End Get
        Set(ByVal value As String)
            txtZALVITRODerScripCode.Text = value
        End Set
    End Property



    Public Property ZALVITROCurrScripId() As String
        Get
            Return txtZALVITROCurrScripID.Text
        End Get
        Set(ByVal value As String)
            txtZALVITROCurrScripID.Text = value
        End Set
    End Property

    Public Property ZALVITROCurrScripCode() As String
        Get
            Return txtZALVITROCurrScripCode.Text
        End Get
        Set(ByVal value As String)
            txtZALVITROCurrScripCode.Text = value
        End Set
    End Property


    Public Property BSEEQScripId() As String
        Get
            Return txtBSEEQScripId.Text
        End Get
        Set(ByVal value As String)
            txtBSEEQScripId.Text = value
        End Set
    End Property

    Public Property BSEEQScripCode() As String
        Get
            Return txtBSEEQScripCode.Text
        End Get
        Set(ByVal value As String)
            txtBSEEQScripCode.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The lookup handlers fill this from DisplayExpiryDate for non-equity contracts. It is cleared
    ''' to empty for ZALVITRO equity.
    ''' </summary>
    Public Property ExpiryDate() As String
        Get
            Return txtExpiry.Text
        End Get
        Set(ByVal value As String)
            txtExpiry.Text = value
        End Set
    End Property

    Public Property TouchLine() As String
        Get
            Return lblTouchLine.Text
        End Get
        Set(ByVal value As String)
            lblTouchLine.Text = value
        End Set
    End Property

    ''' <summary>
    ''' CalculateAssetValue normally writes this as rate times quantity.
    ''' </summary>
    Public Property AssetValue() As String
        Get
            Return lblAssetValue.Text
        End Get
        Set(ByVal value As String)
            lblAssetValue.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Removes the leg from its parent's control collection. It expects the control to have a
    ''' parent and does nothing if the parent no longer holds it.
    ''' </summary>
    Public Sub DeleteMe()
        If Me.Parent.Contains(Me) Then
            Me.Parent.Controls.Remove(Me)
        End If
    End Sub

    ''' <summary>
    ''' Steps the quantity box by one board lot on Up or Down. The value is divided by the lot,
    ''' moved by one, rounded by CInt and multiplied back, so a value off the lot grid snaps onto
    ''' it. With lot 50 and text 130: Down gives 2.6 − 1 = 1.6 → 2 → 100, and Up gives 2.6 + 1 = 3.6
    ''' → 4 → 200.
    ''' </summary>
    Private Sub txtVolume_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRQty.KeyDown, txtqty.KeyDown
        Try
            Dim txt As TextBox = CType(sender, TextBox)

            If (ScriptDetail.ExchangeId = EX_MCX_VALUE OrElse ScriptDetail.ExchangeId = EX_DGCX_VALUE OrElse ScriptDetail.ExchangeId = EX_NSE_VALUE OrElse ScriptDetail.ExchangeId = EX_ZALVITRO_VALUE OrElse ScriptDetail.ExchangeId = EX_USE_VALUE) AndAlso ScriptDetail.ExchangeId = MKT_CURRENCY_VALUE OrElse (ScriptDetail.ExchangeId = EX_MCX_VALUE AndAlso ScriptDetail.ExchangeId = MKT_COMMODITIES_VALUE) Then
                mlngBoardLotQuantity = 1
            End If
            ' Down leaves a value equal to one lot unchanged and skips an empty box.
            If e.KeyCode = Keys.Down Then
                mlngBoardLotQuantity = ScriptDetail.BoardLotQuantity
                If txt.Text.Trim.Length > 0 Then
                    If CInt(txt.Text) <> mlngBoardLotQuantity Then
                        txt.Text = CInt((CInt(txt.Text) / mlngBoardLotQuantity) - 1) * mlngBoardLotQuantity
                    End If
                    ' A result below zero is raised to one lot. With lot 50, text 0 gives −1 →
                    ' −50, which becomes 50.
                    If CInt(txt.Text) < 0 Then
                        txt.Text = mlngBoardLotQuantity
                    End If

                End If
            ElseIf e.KeyCode = Keys.Up Then
                mlngBoardLotQuantity = ScriptDetail.BoardLotQuantity
                ' Up does not test for an empty box. CInt of empty text throws, and that, like any
                ' other conversion failure here, is caught and written to the log.
                txt.Text = CInt((CInt(txt.Text) / mlngBoardLotQuantity) + 1) * mlngBoardLotQuantity

            End If

        Catch ex As Exception
            Logger.WriteLog("Fast OrderEntry txtVolume_KeyDown" + ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Lets digits, Backspace, Tab and '/' through to the quantity boxes and swallows every other
    ''' key. It acts only when no earlier handler has already marked the key handled.
    ''' </summary>
    Public Sub TextBox_Numeric_KeyPress_ForQty(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRQty.KeyPress, txtqty.KeyPress

        If e.Handled = False Then
            e.Handled = True
            If IsNumeric(e.KeyChar) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = ControlChars.Tab OrElse e.KeyChar = "/" Then
                e.Handled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Filters keys in the rate box. Spread-style contracts may also type '-' so that a negative
    ''' price can be entered. These are USE or ZALVITRO currency spreads, NSE market 200 or 400
    ''' spreads, and ZALVITRO derivatives whose ID ends in S or that are spreads. All other
    ''' contracts get digits, '.', '/', Backspace and Tab, with at most one '.'. With no
    ''' ScriptDetail, no key is filtered.
    ''' </summary>
    Private Sub TextBox_Numeric_KeyPress_withMinusPlus(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtrate.KeyPress
        If ScriptDetail IsNot Nothing Then
            If ((ScriptDetail.ExchangeId = EX_USE_VALUE OrElse ScriptDetail.ExchangeId = EX_ZALVITRO_VALUE) AndAlso (ScriptDetail.MarketId = MKT_CURRENCY_VALUE AndAlso CType(ScriptDetail, ContractBase).IsSpreadContract)) OrElse (ScriptDetail.ExchangeId = EX_NSE_VALUE AndAlso (ScriptDetail.MarketId = 200 OrElse ScriptDetail.MarketId = 400) AndAlso CType(ScriptDetail, ContractBase).IsSpreadContract) OrElse (ScriptDetail.ExchangeId = EX_ZALVITRO_VALUE AndAlso ScriptDetail.MarketId = MKT_DERIVATIVE_VALUE AndAlso (txtScriptID.Text.Trim.ToUpper.EndsWith("S") OrElse CType(ScriptDetail, ContractBase).IsSpreadContract)) Then

                If e.Handled = False Then
                    e.Handled = True
                    If IsNumeric(e.KeyChar) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = "." OrElse e.KeyChar = ControlChars.Tab OrElse e.KeyChar = "/" OrElse e.KeyChar = "-" Then
                        e.Handled = False
                        ' With a scrip ID shorter than six characters and a key other than '-', a
                        ' second '.' is refused. Otherwise, when the ID is longer or the key is
                        ' '-', only a second '-' is refused.
                        If txtScriptID.Text.Length < 6 AndAlso e.KeyChar <> "-" Then
                            e.Handled = False

                            If e.KeyChar = "." AndAlso InStr(CType(sender, System.Windows.Forms.TextBox).Text, ".") > 0 Then
                                e.Handled = True
                            End If

                            If e.KeyChar = "-" AndAlso InStr(CType(sender, System.Windows.Forms.TextBox).Text, "-") > 0 Then
                                e.Handled = True
                            End If

                        Else
                            If e.KeyChar = "-" AndAlso InStr(CType(sender, System.Windows.Forms.TextBox).Text, "-") > 0 Then
                                e.Handled = True
                            End If
                        End If
                    End If
                End If

            Else
                If e.Handled = False Then
                    e.Handled = True
                    If IsNumeric(e.KeyChar) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = "." OrElse e.KeyChar = ControlChars.Tab OrElse e.KeyChar = "/" Then
                        e.Handled = False
                        If e.KeyChar = "." AndAlso InStr(CType(sender, System.Windows.Forms.TextBox).Text, ".") > 0 Then
                            e.Handled = True
                        End If
                    End If
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Moves the price by one tick on Up or Down, or by four ticks with Control held, then pads the
    ''' decimals. The tick is the contract's TickSize, scaled down by 10000000 for currency and
    ''' market 400 and by 100 otherwise. A tick size of 50 therefore becomes 0.5, and 25000 in
    ''' currency becomes 0.0025. Equity reads SecurityBase.TickSize.
    ''' </summary>
    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtrate.KeyDown

        Try
            Dim lblnNegativeNos As Boolean

            Dim lblnCBSpread As Boolean
            Dim lblnMoveTickcounter As Boolean
            Dim dblTickInPaisaForCurrency As Double = 0.0
            Dim dblCurrentPrice As Double = 0.0

            Dim boolZero As Boolean

            lblnNegativeNos = False
            lblnMoveTickcounter = False
            boolZero = False

            Dim txt As TextBox = CType(sender, TextBox)

            If ScriptDetail.MarketId = MKT_EQUITY_VALUE Then
                mdblTickSize = CType(ScriptDetail, Utilities.SecurityBase).TickSize
            Else
                ' Ids above 50000000 take the spread tick size SPTICKSIZE1 instead of TickSize.
                If ScriptDetail.Id > 50000000 Then
                    mdblTickSize = CType(ScriptDetail, Utilities.ContractBase).SPTICKSIZE1
                Else
                    mdblTickSize = CType(ScriptDetail, Utilities.ContractBase).TickSize
                End If
                lblnCBSpread = CType(ScriptDetail, Utilities.ContractBase).IsSpreadContract
            End If

            ' On a derivative spread, Add and Subtract are marked handled. The rest of this
            ' handler still runs.
            If ScriptDetail.MarketId = MKT_DERIVATIVE_VALUE AndAlso (CType(ScriptDetail, ContractBase).IsSpreadContract) AndAlso ((e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add)) Then

                e.Handled = True

            End If

            ' Currency and market 400 also set lblnMoveTickcounter. That flag lets a price equal
            ' to one tick still move down and skips the clamp to zero further on.
            If ScriptDetail.MarketId = MKT_CURRENCY_VALUE OrElse ScriptDetail.MarketId = 400 Then

                dblTickInPaisaForCurrency = Double.Parse(mdblTickSize) / 10000000
                lblnMoveTickcounter = True

            Else

                dblTickInPaisaForCurrency = Double.Parse(mdblTickSize) / 100

            End If

            ' An empty box or a lone '/' counts as price 0.
            If (txt.Text.Trim.Length = 0 OrElse txt.Text.Trim = "/") Then
                dblCurrentPrice = 0
            Else
                dblCurrentPrice = CDbl(txt.Text)
            End If

            If Math.Abs(dblCurrentPrice) <> dblCurrentPrice Then
                lblnNegativeNos = True
            End If

            ' Control+Down moves four ticks down. A price equal to one tick stays put unless the
            ' tick-counter flag is set. With a scrip ID of six characters or fewer, the move is
            ' taken only if the result stays above zero. With tick 0.5, price 10 becomes 8, while
            ' 1.5 would give −0.5 and is left unchanged.
            If dblTickInPaisaForCurrency > 0 AndAlso e.KeyCode = Keys.Down AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then

                If (dblCurrentPrice <> dblTickInPaisaForCurrency) OrElse lblnMoveTickcounter = True Then

                    If txtScriptID.Text.Length > 6 Then
                        txt.Text = CStr(dblCurrentPrice - (dblTickInPaisaForCurrency * 4))
                    ElseIf (dblCurrentPrice - (dblTickInPaisaForCurrency * 4) > 0) Then
                        txt.Text = CStr(dblCurrentPrice - (dblTickInPaisaForCurrency * 4))
                    End If

                    boolZero = True

                End If

            ElseIf dblTickInPaisaForCurrency > 0 AndAlso e.KeyCode = Keys.Up AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then

                ' Control+Up adds four ticks, with no upper limit.
                txt.Text = CStr(dblCurrentPrice + (dblTickInPaisaForCurrency * 4))
                boolZero = True

            ElseIf dblTickInPaisaForCurrency > 0 AndAlso e.KeyCode = Keys.Down Then

                ' ZALVITRO derivative IDs ending in CFS step down one tick only when the ID is
                ' longer than six characters.
                If (ScriptDetail.MarketId = MKT_DERIVATIVE_VALUE AndAlso ScriptDetail.ExchangeId = EX_ZALVITRO_VALUE AndAlso (txtScriptID.Text.Trim.EndsWith("CFS", StringComparison.Ordinal))) Then
                    If txtScriptID.Text.Length > 6 Then

                        txt.Text = CStr(dblCurrentPrice - dblTickInPaisaForCurrency)

                    End If

                ElseIf ScriptDetail.MarketId = MKT_CURRENCY_VALUE AndAlso ScriptDetail.ExchangeId = EX_ZALVITRO_VALUE Then

                    ' ZALVITRO currency always steps one tick down. The clamp below keeps a
                    ' non-spread result at zero or above.
                    txt.Text = CStr(dblCurrentPrice - dblTickInPaisaForCurrency)
                    boolZero = True

                ElseIf (dblCurrentPrice <> dblTickInPaisaForCurrency) OrElse lblnMoveTickcounter = True OrElse lblnCBSpread = True Then

                    If txtScriptID.Text.Length > 6 Then
                        txt.Text = CStr(dblCurrentPrice - dblTickInPaisaForCurrency)
                    ElseIf (dblCurrentPrice - dblTickInPaisaForCurrency > 0) Then
                        txt.Text = CStr(dblCurrentPrice - dblTickInPaisaForCurrency)
                    End If

                    ' Spread prices take the step even when it goes negative. With tick 0.5, price
                    ' 0 becomes −0.5.
                    If (lblnCBSpread = True) Then
                        txt.Text = CStr(dblCurrentPrice - dblTickInPaisaForCurrency)
                    End If

                    boolZero = True

                End If

                ' Outside currency and market 400, a negative result becomes "0". Spread contracts
                ' and ZALVITRO derivative IDs ending in "CFS" are exempt.
                If lblnMoveTickcounter = False AndAlso CDbl(txt.Text.Trim) < 0 Then


                    If (ScriptDetail.MarketId = MKT_DERIVATIVE_VALUE AndAlso ScriptDetail.ExchangeId = EX_ZALVITRO_VALUE AndAlso (txtScriptID.Text.Trim.EndsWith("CFS", StringComparison.Ordinal))) Then
                        'Dont allow to set the text to zero
                    Else
                        If (lblnCBSpread = False) Then
                            txt.Text = "0"
                        End If
                    End If

                End If

            ElseIf dblTickInPaisaForCurrency > 0 AndAlso e.KeyCode = Keys.Up Then

                ' Plain Up adds one tick.
                txt.Text = CStr(dblCurrentPrice + dblTickInPaisaForCurrency)
                boolZero = True

            End If

            ' On ZALVITRO currency and derivative, a non-spread price never stays below zero after any
            ' key press in this box.
            If ScriptDetail.ExchangeId = EX_ZALVITRO_VALUE AndAlso ((ScriptDetail.MarketId = MKT_CURRENCY_VALUE OrElse ScriptDetail.MarketId = MKT_DERIVATIVE_VALUE) AndAlso (lblnCBSpread = False AndAlso (CDbl(txt.Text.Trim) < 0))) Then
                txt.Text = "0"
            End If

            ' Pads decimals once the price is non-zero. Currency prices that were stepped get four
            ' decimals: 73.25 becomes 73.2500 and 74 becomes 74.0000. Other prices get two
            ' decimals on any Up or Down key, whether they moved or not: 9.5 becomes 9.50 and 8
            ' becomes 8.00. A zero price is left unpadded.
            If Not String.IsNullOrWhiteSpace(txt.Text) Then

                If ((CDbl(txt.Text.Trim) <> 0) AndAlso (boolZero = True) AndAlso (ScriptDetail.MarketId = MKT_CURRENCY_VALUE)) Then

                    If txt.Text.IndexOf(".") > 0 Then

                        ' The checks run from three digits down. One append brings the fraction to
                        ' four digits, so the later checks no longer match.
                        If txt.Text.Trim.Split(".")(1).Length = 3 Then
                            txt.Text = txt.Text & "0"
                        End If
                        If txt.Text.Trim.Split(".")(1).Length = 2 Then
                            txt.Text = txt.Text & "00"
                        End If
                        If txt.Text.Trim.Split(".")(1).Length = 1 Then
                            txt.Text = txt.Text & "000"
                        End If
                    Else

                        txt.Text = txt.Text & ".0000"

                    End If
                ElseIf ((CDbl(txt.Text.Trim) <> 0) AndAlso (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down)) Then
                    If txt.Text.IndexOf(".") > 0 Then

                        ' Checking one digit before zero means a single append reaches two digits.
                        If txt.Text.Trim.Split(".")(1).Length = 1 Then
                            txt.Text = txt.Text & "0"
                        End If
                        If txt.Text.Trim.Split(".")(1).Length = 0 Then
                            txt.Text = txt.Text & "00"
                        End If
                    Else

                        txt.Text = txt.Text & ".00"

                    End If

                End If

            End If

        Catch ex As Exception
            ' Text CDbl cannot read, or a ScriptDetail of Nothing, ends here and is logged. The
            ' box keeps whatever text it had reached.
            Logger.WriteLog("Fast OrderEntry txtPrice_KeyDown" + ex.Message)
        End Try

    End Sub


    Private Sub cbobuysell_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbobuysell.SelectedIndexChanged
        ' Re-applies the colour for the chosen side through the BuySell setter.
        Me.BuySell = cbobuysell.Text
    End Sub
    Private Sub CalculateAssetValue()
        ' Shows rate times quantity, so 10.5 and 100 give 1050. While either box is not numeric,
        ' the label keeps its previous value.
        If IsNumeric(txtrate.Text) AndAlso IsNumeric(txtqty.Text) Then
            lblAssetValue.Text = CDbl(txtrate.Text) * CDbl(txtqty.Text)
        End If
    End Sub

    Private Sub txtrate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtrate.TextChanged, txtqty.TextChanged
        CalculateAssetValue()
    End Sub
    ''' <summary>
    ''' Binds the ZALVITRO equity lists to the cached table named "exchange|market|", with the trailing
    ''' bar, the same key format used by PopulateSymbols.
    ''' </summary>
    Public Sub PopulateBSEEQSymbols()

        Dim strExchangeId As String = EX_ZALVITRO_VALUE
        Dim strMarketId As String = MKT_EQUITY_VALUE

        ' Both constants must be positive numbers. If they are not, or if the shared table set is
        ' not loaded, the lists are left as they are.
        If strExchangeId.Trim.Length > 0 AndAlso IsNumeric(strExchangeId) AndAlso CDbl(strExchangeId) > 0 AndAlso strMarketId.Trim.Length > 0 AndAlso IsNumeric(strMarketId) AndAlso CDbl(strMarketId) > 0 Then
            If mobjUtilityScip.DTEXMKTINSTNMwise IsNot Nothing Then
                Dim lngIndex As Integer = 0

                lngIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(strExchangeId & "|" & strMarketId & "|")
                If lngIndex >= 0 Then

                    ' Raised while rebinding, so that this pair's SelectedIndexChanged handlers
                    ' return at once. Those handlers fire as the data source is set, and would
                    ' otherwise look up a scrip.
                    mblnIsEQRefresh_MultiLeg = True
                    txtBSEEQScripId.DisplayMember = "Symbol"
                    ' Each combo gets its own copy of the table, so the two lists keep separate
                    ' positions. Selecting in one does not move the other; the handlers keep them
                    ' in step by writing text instead.
                    txtBSEEQScripId.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(lngIndex).Copy
                    txtBSEEQScripId.Enabled = True

                    txtBSEEQScripCode.DisplayMember = "Token"
                    txtBSEEQScripCode.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(lngIndex).Copy
                    txtBSEEQScripCode.Enabled = True


                    mblnIsEQRefresh_MultiLeg = False


                Else
                    ' With no table for the key, both lists are unbound and emptied.
                    txtBSEEQScripId.DataSource = Nothing
                    txtBSEEQScripId.Text = Nothing
                    txtBSEEQScripCode.DataSource = Nothing
                    txtBSEEQScripCode.Text = Nothing


                End If
            End If
        End If
    End Sub
    Public Sub PopulateZALVITROCurrSymbols()

        Dim strExchangeId As String = EX_ZALVITRO_VALUE
        Dim strMarketId As String = MKT_CURRENCY_VALUE

        If strExchangeId.Trim.Length > 0 AndAlso IsNumeric(strExchangeId) AndAlso CDbl(strExchangeId) > 0 AndAlso strMarketId.Trim.Length > 0 AndAlso IsNumeric(strMarketId) AndAlso CDbl(strMarketId) > 0 Then
            If mobjUtilityScip.DTEXMKTINSTNMwise IsNot Nothing Then
                Dim lngIndex As Integer = 0

                lngIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(strExchangeId & "|" & strMarketId & "|")
                If lngIndex >= 0 Then
                    ' Same rebinding guard, for the ZALVITRO currency pair.
                    mblnIsZALVITROCurrRefresh_MultiLeg = True

                    ' Currency and derivative lists show the Name column and equity shows Symbol.
                    ' All three code lists show Token.
                    txtZALVITROCurrScripID.DisplayMember = "Name"
                    txtZALVITROCurrScripID.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(lngIndex).Copy
                    txtZALVITROCurrScripID.Enabled = True
                    txtZALVITROCurrScripID.Update()

                    txtZALVITROCurrScripCode.DisplayMember = "Token"
                    txtZALVITROCurrScripCode.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(lngIndex).Copy
                    txtZALVITROCurrScripCode.Enabled = True
                    txtZALVITROCurrScripCode.Update()

                    mblnIsZALVITROCurrRefresh_MultiLeg = False

                Else
                    txtZALVITROCurrScripID.DataSource = Nothing
                    txtZALVITROCurrScripID.Text = Nothing
                    txtZALVITROCurrScripCode.DataSource = Nothing
                    txtZALVITROCurrScripCode.Text = Nothing

                End If
            End If
        End If
    End Sub

    Public Sub PopulateZALVITRODerSymbols()

        Dim strExchangeId As String = EX_ZALVITRO_VALUE
        Dim strMarketId As String = MKT_DERIVATIVE_VALUE

        If strExchangeId.Trim.Length > 0 AndAlso IsNumeric(strExchangeId) AndAlso CDbl(strExchangeId) > 0 AndAlso strMarketId.Trim.Length > 0 AndAlso IsNumeric(strMarketId) AndAlso CDbl(strMarketId) > 0 Then
            If mobjUtilityScip.DTEXMKTINSTNMwise IsNot Nothing Then
                Dim lngIndex As Integer = 0

                lngIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(strExchangeId & "|" & strMarketId & "|")
                If lngIndex >= 0 Then
                    ' Same rebinding guard, for the ZALVITRO derivative pair.
                    mblnIsBSEderRefresh_MultiLeg = True

                    txtZALVITRODerScripId.DisplayMember = "Name"
                    txtZALVITRODerScripId.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(lngIndex).Copy
                    txtZALVITRODerScripId.Enabled = True
                    txtZALVITRODerScripId.Update()

                    txtZALVITRODerScripCode.DisplayMember = "Token"
                    txtZALVITRODerScripCode.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(lngIndex).Copy
                    txtZALVITRODerScripCode.Enabled = True
                    txtZALVITRODerScripCode.Update()

                    mblnIsBSEderRefresh_MultiLeg = False

                Else
                    txtZALVITRODerScripId.DataSource = Nothing
                    txtZALVITRODerScripId.Text = Nothing
                    txtZALVITRODerScripCode.DataSource = Nothing
                    txtZALVITRODerScripCode.Text = Nothing


                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Binds the generic scrip pair. By default the table comes from ExchangeID and the market of
    ''' the current ScriptDetail, so that path needs ScriptDetail. With launch set it comes from
    ''' ZALVITRO equity, and with IsMarketChanged set from ExchangeID and the market named in the
    ''' combo. Launch wins if both flags are set.
    ''' </summary>
    Public Sub PopulateSymbols(ByVal isblntoken1 As Boolean, Optional ByVal IsMarketChanged As Boolean = False, Optional ByVal launch As Boolean = False)
        Me.DoubleBuffered = True

        Dim strExchangeId As String
        Dim strMarketId As String

        If Not IsMarketChanged AndAlso Not launch Then
            strExchangeId = ExchangeID
            strMarketId = ScriptDetail.MarketId

        Else
            If launch = True Then
                strExchangeId = EX_ZALVITRO_VALUE
                strMarketId = MKT_EQUITY_VALUE
            Else
                strExchangeId = ExchangeID
                strMarketId = gobjUtilityEMS.GetMarketId(cboMkt.Text)
            End If

        End If

        If strExchangeId.Trim.Length > 0 AndAlso IsNumeric(strExchangeId) AndAlso CDbl(strExchangeId) > 0 AndAlso strMarketId.Trim.Length > 0 AndAlso IsNumeric(strMarketId) AndAlso CDbl(strMarketId) > 0 Then
            If mobjUtilityScip.DTEXMKTINSTNMwise IsNot Nothing Then
                Dim lngIndex As Integer = 0
                ' Same "exchange|market|" key as the ZALVITRO loaders.
                lngIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(strExchangeId & "|" & strMarketId & "|")
                If lngIndex >= 0 Then


                    txtScriptID.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(lngIndex).Copy
                    ' Equity shows Symbol. Other markets show Symbol1 when Token is above 50000000
                    ' and Name otherwise. The code list shows Token when isblntoken1 is True and
                    ' Token2 when it is False.
                    If strMarketId = MKT_EQUITY_VALUE Then
                        txtScriptID.DisplayMember = "Symbol"
                    Else
                        If Me.Token > 50000000 Then
                            txtScriptID.DisplayMember = "Symbol1"
                        Else
                            txtScriptID.DisplayMember = "Name"
                        End If


                    End If

                    txtscripCode.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(lngIndex).Copy
                    If isblntoken1 Then
                        txtscripCode.DisplayMember = "Token"
                    Else
                        txtscripCode.DisplayMember = "Token2"
                    End If

                Else
                    ' With no table, only the ID list is cleared; the code list keeps its previous
                    ' binding.
                    txtScriptID.DataSource = Nothing
                    txtScriptID.Text = Nothing
                End If

            End If
        End If


    End Sub
    ''' <summary>
    ''' Fills the market combo from the shared EMS helper, then strips markets this control does not
    ''' offer. Remove ignores items that are not in the list. For the NSE exchange, equity is
    ''' removed as well.
    ''' </summary>
    Public Sub PopulateMarket()
        If gobjUtilityEMS IsNot Nothing Then
            If gobjUtilityEMS IsNot Nothing Then
                gobjUtilityEMS.FillMarketCombo(cboMkt, False)
            End If
        End If

        cboMkt.Items.Remove(Constants.General.MKT_DEBT)
        cboMkt.Items.Remove(Constants.General.MKT_ITP)
        cboMkt.Items.Remove(Constants.General.MKT_EGR)
        cboMkt.Items.Remove(Constants.General.MKT_SLB)
        cboMkt.Items.Remove(Constants.General.MKT_OFS)
        cboMkt.Items.Remove(Constants.General.MKT_REPO)
        cboMkt.Items.Remove(Constants.General.MKT_COMMODITIES)
        cboMkt.Items.Remove(Constants.General.MKT_RFQ)
        cboMkt.Items.Remove("MutualFund")

        If ExchangeID = Constants.General.EX_NSE_VALUE Then
            cboMkt.Items.Remove(Constants.General.MKT_EQUITY)
        End If

    End Sub

    ''' <summary>
    ''' Resolves the chosen scrip into ScriptDetail, quantity and expiry. The path follows Token,
    ''' not the selected code. From 50000001 to 70000000 it uses the market 200 spread lookup, and
    ''' above that market 400; Token 60000000, for example, goes to market 200. Anything else uses
    ''' the market id of the combo text, with the selected code as token. Quantity resets to one
    ''' board lot, and expiry is filled unless the market is equity. Failures are swallowed.
    ''' </summary>
    Private Sub txtScriptID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScriptID.SelectedIndexChanged
        Try
            Dim intMarketid As Integer = 0
            If txtScriptID.Enabled = True Then
                ' Both lists are copies of one table: the code of the scrip chosen stands at its index.
                If txtscripCode.Items.Count = txtScriptID.Items.Count Then txtscripCode.SelectedIndex = txtScriptID.SelectedIndex
                If Me.txtscripCode.Text = "" Then
                    Exit Sub
                ElseIf Me.txtscripCode.Text <> "" Then
                    If (Token > 50000000 AndAlso Token <= 70000000) Then
                        intMarketid = 200
                        Me.ScriptDetail = mobjUtilityScip.GetScriptByTokenSpreads(Integer.Parse(ExchangeID), Token, intMarketid, Me.txtscripCode.Text)
                        Me.Qty = Me.ScriptDetail.BoardLotQuantity
                        If Me.Market <> MKT_EQUITY Then
                            Me.ExpiryDate = CType(ScriptDetail, ContractBase).DisplayExpiryDate
                        End If
                    ElseIf Token > 70000000 Then
                        intMarketid = 400
                        Me.ScriptDetail = mobjUtilityScip.GetScriptByTokenSpreads(Integer.Parse(ExchangeID), Token, intMarketid, Me.txtscripCode.Text)
                        Me.Qty = Me.ScriptDetail.BoardLotQuantity
                        If Me.Market <> MKT_EQUITY Then
                            Me.ExpiryDate = CType(ScriptDetail, ContractBase).DisplayExpiryDate
                        End If
                    Else
                        ' If the combo's market id does not parse as an integer, Integer.Parse
                        ' throws. The empty Catch swallows this and ScriptDetail keeps its
                        ' previous value.
                        intMarketid = Integer.Parse(gobjUtilityEMS.GetMarketId(cboMkt.Text))
                        Me.ScriptDetail = mobjUtilityScip.GetScriptByToken(Integer.Parse(ExchangeID), Me.txtscripCode.Text, intMarketid, False)
                        Me.Qty = Me.ScriptDetail.BoardLotQuantity
                        If Me.Market <> MKT_EQUITY Then
                            Me.ExpiryDate = CType(ScriptDetail, Utilities.ContractBase).DisplayExpiryDate
                        End If
                    End If

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same resolution as the ID handler, but started from the code list and without syncing the ID
    ''' list's index.
    ''' </summary>
    Private Sub txtscripCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtscripCode.SelectedIndexChanged
        Try
            Dim intMarketid As Integer = 0
            If txtscripCode.Enabled = True Then
                If Me.txtscripCode.Text = "" Then
                    Exit Sub
                ElseIf Me.txtscripCode.Text <> "" Then
                    If (Token > 50000000 AndAlso Token <= 70000000) Then
                        intMarketid = 200
                        Me.ScriptDetail = mobjUtilityScip.GetScriptByTokenSpreads(Integer.Parse(ExchangeID), Token, intMarketid, Me.txtscripCode.Text)
                        Me.Qty = Me.ScriptDetail.BoardLotQuantity
                        If Me.Market <> MKT_EQUITY Then
                            Me.ExpiryDate = CType(ScriptDetail, ContractBase).DisplayExpiryDate
                        End If
                    ElseIf Token > 70000000 Then
                        intMarketid = 400
                        Me.ScriptDetail = mobjUtilityScip.GetScriptByTokenSpreads(Integer.Parse(ExchangeID), Token, intMarketid, Me.txtscripCode.Text)
                        Me.Qty = Me.ScriptDetail.BoardLotQuantity
                        If Me.Market <> MKT_EQUITY Then
                            Me.ExpiryDate = CType(ScriptDetail, ContractBase).DisplayExpiryDate
                        End If
                    Else
                        intMarketid = Integer.Parse(gobjUtilityEMS.GetMarketId(cboMkt.Text))
                        Me.ScriptDetail = mobjUtilityScip.GetScriptByToken(Integer.Parse(ExchangeID), Me.txtscripCode.Text, intMarketid, False)
                        Me.Qty = Me.ScriptDetail.BoardLotQuantity
                        If Me.Market <> MKT_EQUITY Then
                            Me.ExpiryDate = CType(ScriptDetail, Utilities.ContractBase).DisplayExpiryDate
                        End If
                    End If

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies a market change. It checks the currency rule, brings the matching scrip pair to the
    ''' front and reloads ScriptDetail from the code that pair shows. The accepted market is
    ''' recorded at the end of each run that is not refused.
    ''' </summary>
    Private Sub cboMkt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMkt.SelectedIndexChanged
        If changeMarket Then
            ' The change is refused when currency is involved, in this combo or in any of the four
            ' leg controls, and this combo's text differs from at least one of those legs'
            ' markets. The combo then reverts to mstrLastMarket, with changeMarket cleared so the
            ' revert does not repeat these checks.
            If (cboMkt.Text = MKT_CURRENCY OrElse lobjMultiLegOrderEntryControl.Market = MKT_CURRENCY OrElse lobjMultiLegOrderEntryControl1.Market = MKT_CURRENCY OrElse lobjMultiLegOrderEntryControl2.Market = MKT_CURRENCY OrElse lobjMultiLegOrderEntryControl3.Market = MKT_CURRENCY) AndAlso (Not cboMkt.Text = lobjMultiLegOrderEntryControl.Market OrElse Not cboMkt.Text = lobjMultiLegOrderEntryControl1.Market OrElse Not cboMkt.Text = lobjMultiLegOrderEntryControl2.Market OrElse Not cboMkt.Text = lobjMultiLegOrderEntryControl3.Market) Then
                MessageBox.Show("Only Equity/Derivative Cross Market Contracts are allowed !!!", gstrMyTitle)
                changeMarket = False
                cboMkt.Text = mstrLastMarket
                changeMarket = True
                Exit Sub
            End If

            ' NSE derivative brings the NSE derivative pair forward and enables it. Tab stops are
            ' left as they were.
            If ExchangeID = EX_NSE_VALUE AndAlso cboMkt.Text = MKT_DERIVATIVE Then

                Market = cboMkt.Text

                txtscripCode.SendToBack()
                txtScriptID.SendToBack()
                txtDerScripcode.BringToFront()
                txtDerScripID.BringToFront()
                txtDerScripcode.Enabled = True
                txtDerScripID.Enabled = True

                txtZALVITRODerScripCode.SendToBack()
                txtZALVITRODerScripId.SendToBack()

                txtBSEEQScripCode.SendToBack()
                txtBSEEQScripId.SendToBack()

                txtZALVITROCurrScripCode.SendToBack()
                txtZALVITROCurrScripID.SendToBack()

                Dim lobjDerScript As IScript = mobjUtilityScip.GetScriptByToken(EX_NSE_VALUE, Me.txtDerScripcode.Text, MKT_DERIVATIVE_VALUE, False)
                ScriptDetail = lobjDerScript
            ElseIf ExchangeID = EX_ZALVITRO_VALUE AndAlso cboMkt.Text = MKT_DERIVATIVE Then

                Market = cboMkt.Text


                txtscripCode.SendToBack()
                txtScriptID.SendToBack()
                txtDerScripcode.SendToBack()
                txtDerScripID.SendToBack()

                txtZALVITRODerScripCode.Enabled = True
                txtZALVITRODerScripId.Enabled = True
                txtZALVITRODerScripCode.BringToFront()
                txtZALVITRODerScripId.BringToFront()
                txtBSEEQScripCode.SendToBack()
                txtBSEEQScripId.SendToBack()

                txtZALVITROCurrScripCode.SendToBack()
                txtZALVITROCurrScripID.SendToBack()
                ' ScriptDetail is reloaded from whatever code the front pair shows at this moment.
                Dim lobjDerScript As IScript = mobjUtilityScip.GetScriptByToken(EX_ZALVITRO_VALUE, Me.txtZALVITRODerScripCode.Text, MKT_DERIVATIVE_VALUE, False)
                ScriptDetail = lobjDerScript

                txtZALVITRODerScripCode.TabStop = True
                txtZALVITRODerScripId.TabStop = True

                txtscripCode.TabStop = False
                txtScriptID.TabStop = False
                txtDerScripcode.TabStop = False
                txtDerScripID.TabStop = False
                txtBSEEQScripCode.TabStop = False
                txtBSEEQScripId.TabStop = False
                txtZALVITROCurrScripCode.TabStop = False
                txtZALVITROCurrScripID.TabStop = False

            ElseIf ExchangeID = EX_ZALVITRO_VALUE AndAlso cboMkt.Text = MKT_CURRENCY Then

                Market = cboMkt.Text
                txtscripCode.SendToBack()
                txtScriptID.SendToBack()
                txtDerScripcode.SendToBack()
                txtDerScripID.SendToBack()

                txtZALVITROCurrScripCode.Enabled = True
                txtZALVITROCurrScripID.Enabled = True
                txtZALVITRODerScripCode.SendToBack()
                txtZALVITRODerScripId.SendToBack()

                txtBSEEQScripCode.SendToBack()
                txtBSEEQScripId.SendToBack()

                txtZALVITROCurrScripCode.BringToFront()
                txtZALVITROCurrScripID.BringToFront()

                ScriptDetail = mobjUtilityScip.GetScriptByToken(EX_ZALVITRO_VALUE, Me.txtZALVITROCurrScripCode.Text, MKT_CURRENCY_VALUE, False)


                txtZALVITRODerScripCode.TabStop = False
                txtZALVITRODerScripId.TabStop = False
                txtscripCode.TabStop = False
                txtScriptID.TabStop = False
                txtDerScripcode.TabStop = False
                txtDerScripID.TabStop = False
                txtBSEEQScripCode.TabStop = False
                txtBSEEQScripId.TabStop = False
                txtZALVITROCurrScripCode.TabStop = True
                txtZALVITROCurrScripID.TabStop = True


            ElseIf ExchangeID = EX_ZALVITRO_VALUE AndAlso cboMkt.Text = MKT_EQUITY Then
                Market = cboMkt.Text

                txtscripCode.SendToBack()
                txtScriptID.SendToBack()
                txtDerScripcode.SendToBack()
                txtDerScripID.SendToBack()

                txtZALVITRODerScripCode.SendToBack()
                txtZALVITRODerScripId.SendToBack()

                txtBSEEQScripCode.Enabled = True
                txtBSEEQScripId.Enabled = True
                txtBSEEQScripCode.BringToFront()
                txtBSEEQScripId.BringToFront()

                txtZALVITROCurrScripCode.SendToBack()
                txtZALVITROCurrScripID.SendToBack()

                txtZALVITRODerScripCode.TabStop = False
                txtZALVITRODerScripId.TabStop = False
                txtscripCode.TabStop = False
                txtScriptID.TabStop = False
                txtDerScripcode.TabStop = False
                txtDerScripID.TabStop = False
                txtBSEEQScripCode.TabStop = True
                txtBSEEQScripId.TabStop = True
                txtZALVITROCurrScripCode.TabStop = False
                txtZALVITROCurrScripID.TabStop = False

                Dim lobjSec As IScript = mobjUtilityScip.GetScriptByToken(EX_ZALVITRO_VALUE, Me.txtBSEEQScripCode.Text, MKT_EQUITY_VALUE, False)
                ScriptDetail = lobjSec

                ' Equity has no expiry, so the field is cleared.
                ExpiryDate = ""

            Else

                ' Any other exchange and market uses the generic pair. It is rebound for the
                ' combo's market through PopulateSymbols on the market-changed path.
                Me.txtscripCode.BringToFront()
                Me.txtScriptID.BringToFront()

                txtZALVITROCurrScripCode.SendToBack()
                txtZALVITROCurrScripID.SendToBack()
                txtDerScripcode.SendToBack()
                txtDerScripID.SendToBack()

                txtZALVITRODerScripCode.SendToBack()
                txtZALVITRODerScripId.SendToBack()

                txtBSEEQScripCode.SendToBack()
                txtBSEEQScripId.SendToBack()

                txtZALVITROCurrScripCode.SendToBack()
                txtZALVITROCurrScripID.SendToBack()

                txtZALVITRODerScripCode.TabStop = False
                txtZALVITRODerScripId.TabStop = False
                txtscripCode.TabStop = True
                txtScriptID.TabStop = True
                txtDerScripcode.TabStop = False
                txtDerScripID.TabStop = False
                txtBSEEQScripCode.TabStop = False
                txtBSEEQScripId.TabStop = False
                txtZALVITROCurrScripCode.TabStop = False
                txtZALVITROCurrScripID.TabStop = False

                Me.PopulateSymbols(True, True)

            End If

        End If

        mstrLastMarket = cboMkt.Text

    End Sub

    Private Sub txtDerScripcode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDerScripcode.SelectedIndexChanged

    End Sub

    Private Sub txtDerScripID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDerScripID.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Looks up the equity scrip by its token and resets quantity to one board lot. It clears the
    ''' expiry and writes the symbol into the ID list. No OpenMBP request is sent from here.
    ''' </summary>
    Private Sub txtBSEEQScripCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBSEEQScripCode.SelectedIndexChanged
        Try
            ' Returns while the guard is raised, either by PopulateBSEEQSymbols or by the partner
            ' handler.
            If txtBSEEQScripCode.Text = "" OrElse mblnIsEQRefresh_MultiLeg = True Then
                Exit Sub
            End If

            BuySell = cbobuysell.Text


            Dim lobjSearchedScripts As Utilities.IScript = mobjUtilityScip.GetScriptByToken(Integer.Parse(EX_ZALVITRO_VALUE), CLng(Me.txtBSEEQScripCode.Text), Integer.Parse(MKT_EQUITY_VALUE), False)
            ScriptDetail = lobjSearchedScripts
            Qty = ScriptDetail.BoardLotQuantity
            ExpiryDate = ""
            ' The guard keeps the text change on the ID list from starting that handler's lookup
            ' and OpenMBP send.
            mblnIsEQRefresh_MultiLeg = True
            txtBSEEQScripId.Text = ScriptDetail.Symbol
            mblnIsEQRefresh_MultiLeg = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Looks up the equity scrip by symbol with series "EQ" through gobjUtilityScript. The token is
    ''' written back into the code list under the guard, then SendOpenMessage sends the OpenMBP
    ''' request for the scrip.
    ''' </summary>
    Private Sub txtBSEEQScripId_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBSEEQScripId.SelectedIndexChanged
        Try


            If txtBSEEQScripId.Text = "" OrElse mblnIsEQRefresh_MultiLeg = True Then

                Exit Sub

            End If

            BuySell = cbobuysell.Text

            Dim lobjSearchedScripts As Utilities.IScript = gobjUtilityScript.GetScript(Integer.Parse(EX_ZALVITRO_VALUE), CInt(MKT_EQUITY_VALUE), txtBSEEQScripId.Text.Trim, "EQ")
            ScriptDetail = lobjSearchedScripts
            Qty = ScriptDetail.BoardLotQuantity
            ExpiryDate = ""
            mblnIsEQRefresh_MultiLeg = True
            txtBSEEQScripCode.Text = ScriptDetail.Token
            mblnIsEQRefresh_MultiLeg = False
            SendOpenMessage(lobjSearchedScripts)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Derivative counterpart of the equity code handler, except that expiry comes from the
    ''' contract. If the cast to ContractBase throws, the swallowed exception leaves ScriptDetail
    ''' and quantity updated but the symbol not synced.
    ''' </summary>
    Private Sub txtZALVITRODerScripCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZALVITRODerScripCode.SelectedIndexChanged
        Try
            If txtZALVITRODerScripCode.Text = "" OrElse mblnIsBSEderRefresh_MultiLeg = True Then

                Exit Sub

            End If

            BuySell = cbobuysell.Text

            Dim lobjSearchedScripts As Utilities.IScript = mobjUtilityScip.GetScriptByToken(Integer.Parse(EX_ZALVITRO_VALUE), CLng(Me.txtZALVITRODerScripCode.Text), Integer.Parse(MKT_DERIVATIVE_VALUE), False)
            ScriptDetail = lobjSearchedScripts
            Qty = ScriptDetail.BoardLotQuantity
            ExpiryDate = CType(lobjSearchedScripts, Utilities.ContractBase).DisplayExpiryDate
            mblnIsBSEderRefresh_MultiLeg = True
            txtZALVITRODerScripId.Text = ScriptDetail.Symbol
            mblnIsBSEderRefresh_MultiLeg = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Looks up the derivative by name and fills quantity and expiry. The token is written into the
    ''' code list under the guard before OpenMBP is sent. A lookup returning Nothing throws at the
    ''' quantity step, and the empty Catch hides it.
    ''' </summary>
    Private Sub txtZALVITRODerScripId_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZALVITRODerScripId.SelectedIndexChanged
        Try
            If txtZALVITRODerScripId.Text = "" OrElse mblnIsBSEderRefresh_MultiLeg = True Then

                Exit Sub

            End If

            BuySell = cbobuysell.Text

            ' ZALVITRO derivative and currency names are looked up with series "##".
            Dim lobjSearchedScripts As Utilities.IScript = mobjUtilityScip.GetScript(Integer.Parse(EX_ZALVITRO_VALUE), Integer.Parse(MKT_DERIVATIVE_VALUE), txtZALVITRODerScripId.Text.Trim, "##")
            ScriptDetail = lobjSearchedScripts
            Qty = ScriptDetail.BoardLotQuantity
            ExpiryDate = CType(lobjSearchedScripts, Utilities.ContractBase).DisplayExpiryDate
            mblnIsBSEderRefresh_MultiLeg = True
            txtZALVITRODerScripCode.Text = ScriptDetail.Token
            mblnIsBSEderRefresh_MultiLeg = False
            SendOpenMessage(lobjSearchedScripts)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Currency counterpart of the derivative code handler, guarded by the currency refresh flag.
    ''' </summary>
    Private Sub txtZALVITROCurrScripCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZALVITROCurrScripCode.SelectedIndexChanged
        Try
            If txtZALVITROCurrScripCode.Text = "" OrElse mblnIsZALVITROCurrRefresh_MultiLeg = True Then

                Exit Sub

            End If

            BuySell = cbobuysell.Text

            Dim lobjSearchedScripts As Utilities.IScript = mobjUtilityScip.GetScriptByToken(Integer.Parse(EX_ZALVITRO_VALUE), CLng(Me.txtZALVITROCurrScripCode.Text), Integer.Parse(MKT_CURRENCY_VALUE), False)
            ScriptDetail = lobjSearchedScripts
            Qty = ScriptDetail.BoardLotQuantity
            ExpiryDate = CType(lobjSearchedScripts, Utilities.ContractBase).DisplayExpiryDate
            mblnIsZALVITROCurrRefresh_MultiLeg = True
            txtZALVITROCurrScripID.Text = ScriptDetail.Symbol
            mblnIsZALVITROCurrRefresh_MultiLeg = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Currency counterpart of the derivative ID handler: name lookup with series "##", token
    ''' written back under the guard, then OpenMBP.
    ''' </summary>
    Private Sub txtZALVITROCurrScripID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZALVITROCurrScripID.SelectedIndexChanged
        Try


            If txtZALVITROCurrScripID.Text = "" OrElse mblnIsZALVITROCurrRefresh_MultiLeg = True Then

                Exit Sub

            End If

            BuySell = cbobuysell.Text

            Dim lobjSearchedScripts As Utilities.IScript = mobjUtilityScip.GetScript(Integer.Parse(EX_ZALVITRO_VALUE), Integer.Parse(MKT_CURRENCY_VALUE), txtZALVITROCurrScripID.Text.Trim, "##")
            ScriptDetail = lobjSearchedScripts
            Qty = ScriptDetail.BoardLotQuantity
            ExpiryDate = CType(lobjSearchedScripts, Utilities.ContractBase).DisplayExpiryDate
            mblnIsZALVITROCurrRefresh_MultiLeg = True
            txtZALVITROCurrScripCode.Text = ScriptDetail.Token
            mblnIsZALVITROCurrRefresh_MultiLeg = False
            SendOpenMessage(lobjSearchedScripts)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds two keys for the scrip: Id^Exchange^Market for the socket, and Market||Id||exchange
    ''' string for GetMBPMessageString. The returned string only decides whether anything is sent.
    ''' For Id 500, exchange 3 and market 4, the socket body ends in 500^3^4~.
    ''' </summary>
    Private Sub SendOpenMessage(ByVal lobjSearchedScripts As IScript)
        Dim strTokenPrefixWhite As String = lobjSearchedScripts.Id & "^" & lobjSearchedScripts.ExchangeId & "^" & lobjSearchedScripts.MarketId
        Dim strTokenPrefixGreen As String = lobjSearchedScripts.MarketId & "||" & lobjSearchedScripts.Id & "||" & gobjUtilityEMS.GetExchangeString(lobjSearchedScripts.ExchangeId)
        Dim strMBPMessage As String = ""
        Dim strSocketMessage As New StringBuilder

        strMBPMessage = GetMBPMessageString(MBPMessageCalledFrom.MultiLegOrderEntry, True, strTokenPrefixGreen)
        If Not String.IsNullOrWhiteSpace(strMBPMessage) Then
            strSocketMessage.Append(strTokenPrefixWhite)
            strSocketMessage.Append("~")
        End If

        If Not String.IsNullOrWhiteSpace(strSocketMessage.ToString) Then
            ' The fields are bar-separated: command, user id and login key, followed by the
            ' tilde-terminated scrip key. The builder is empty whenever the MBP string was blank,
            ' so nothing is sent in that case.
            Dim strSnapShotMsg1 As String = "OpenMBP|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strSocketMessage.ToString
            SendMessagesOverSocket(strSnapShotMsg1)
        End If

    End Sub


End Class
