' Builds buy and sell order pairs for a looked-up scrip, validates the quote entry inputs, and
' handles the form's keyboard behaviour, including stepping quantity by board lot and prices by
' tick size. Scrip lookup and validation both use gobjUtilitySQLScript when gblnZALROROAll or
' gblnZALROROSelf is set, and gobjUtilityScript otherwise, so the two paths must stay in step. The
' handlers share form fields: mintMarketId, mobjScrip and the m-prefixed scrip fields. The
' quantity and price key handlers do nothing while mobjScrip is Nothing, and the GotFocus handlers
' call PopulateScrip first. Keys wired through SetKeyDownControl trigger Start or SaveOrder
' according to mintOrderEntryState. AutoQuoteEntry turns the frequency choice into Process
' arguments.
#Region " Imports "

Imports System.Windows.Forms
Imports Utilities
Imports Constants.General
Imports OrderEntry
Imports System.Runtime.InteropServices
Imports Infrastructure

#End Region

Partial Public Class frmQuoteOrderEntry
    Inherits GUI.cmpForm

#Region " Windows form designer declarations "
#End Region

#Region "Variables"

#End Region


#Region "GetCurrently Selected Script"
    ''' <summary>
    ''' Returns a two-element list with the buy order at index 0 and the sell order at index 1, both
    ''' built from the same scrip object. If no scrip is found, it shows a message and returns an
    ''' empty list, so callers must check Count before indexing.
    ''' </summary>
    Public Function GetCurrentlySelectedScript(ByVal pstrBackOfficeId As String, _
                                                ByVal pintExchangeId As Integer, _
                                                ByVal pintMarketId As Integer, _
                                                ByVal pstrInstrumentName As String, _
                                                ByVal pstrExpiryDate As String, _
                                                ByVal pstrStrikePrice As String, _
                                                ByVal pstrOptionType As String, _
                                                ByVal pstrSymbol As String, _
                                                ByVal pstrSeries As String) As ArrayList

        Dim larrOrders As New ArrayList
        Dim lobjBuyOrderInfo As OrderEntry.OrderInfo
        Dim lobjSellOrderInfo As OrderEntry.OrderInfo

        Dim lobjScrip As Utilities.IScript

        ' The source of scrip data depends on these two global flags, and ValidateControls makes
        ' the same choice. A scrip found by one source is therefore also validated by that source.
        If gblnZALROROAll OrElse gblnZALROROSelf Then
            lobjScrip = gobjUtilitySQLScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrSeries)
        Else
            lobjScrip = gobjUtilityScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrSeries)
        End If
        ' When the lookup returns Nothing, no order objects are created, and the empty larrOrders
        ' is returned after the message.
        If lobjScrip IsNot Nothing Then
            ' For the equity market the scrip must be a SecurityBase. Otherwise the DirectCast
            ' below throws InvalidCastException instead of returning an empty list.
            If pintMarketId = MKT_EQUITY_VALUE Then ' Cash
                lobjBuyOrderInfo = New CashOrderInfo : lobjSellOrderInfo = New CashOrderInfo
                ' Both cash orders start with Delivery set to False. Whatever else these orders
                ' use has to change Delivery explicitly.
                DirectCast(lobjBuyOrderInfo, CashOrderInfo).Delivery = False
                DirectCast(lobjSellOrderInfo, CashOrderInfo).Delivery = False
                'in case of Cash
                DirectCast(lobjBuyOrderInfo, CashOrderInfo).SecurityInfo = DirectCast(lobjScrip, Utilities.SecurityBase)
                DirectCast(lobjSellOrderInfo, CashOrderInfo).SecurityInfo = DirectCast(lobjScrip, Utilities.SecurityBase)

                DirectCast(lobjBuyOrderInfo, CashOrderInfo).BuySellIndicator = BUY_VALUE
                DirectCast(lobjSellOrderInfo, CashOrderInfo).BuySellIndicator = SELL_VALUE

                ' Symbol, Series and Token are copied from the attached SecurityInfo, not from the
                ' parameters, so the orders carry the scrip's own values even where the caller's
                ' strings differ in case or spacing.
                DirectCast(lobjBuyOrderInfo, CashOrderInfo).Symbol = DirectCast(lobjBuyOrderInfo, CashOrderInfo).SecurityInfo.Symbol
                DirectCast(lobjSellOrderInfo, CashOrderInfo).Symbol = DirectCast(lobjSellOrderInfo, CashOrderInfo).SecurityInfo.Symbol

                DirectCast(lobjBuyOrderInfo, CashOrderInfo).Series = DirectCast(lobjBuyOrderInfo, CashOrderInfo).SecurityInfo.Series
                DirectCast(lobjSellOrderInfo, CashOrderInfo).Series = DirectCast(lobjSellOrderInfo, CashOrderInfo).SecurityInfo.Series

                DirectCast(lobjBuyOrderInfo, CashOrderInfo).Token = DirectCast(lobjBuyOrderInfo, CashOrderInfo).SecurityInfo.Id
                DirectCast(lobjSellOrderInfo, CashOrderInfo).Token = DirectCast(lobjSellOrderInfo, CashOrderInfo).SecurityInfo.Id

            Else
                ' Every market other than equity is treated as derivatives and requires the scrip
                ' to be a ContractBase. The contract's symbol, instrument, expiry, strike, option
                ' type and Id are copied onto both orders.
                lobjBuyOrderInfo = New DerivativesOrderInfo : lobjSellOrderInfo = New DerivativesOrderInfo
                'in case of Derivatives

                DirectCast(lobjBuyOrderInfo, DerivativesOrderInfo).ContractInfo = DirectCast(lobjScrip, Utilities.ContractBase)
                DirectCast(lobjSellOrderInfo, DerivativesOrderInfo).ContractInfo = DirectCast(lobjScrip, Utilities.ContractBase)

                DirectCast(lobjBuyOrderInfo, DerivativesOrderInfo).BuySellIndicator = BUY_VALUE
                DirectCast(lobjSellOrderInfo, DerivativesOrderInfo).BuySellIndicator = SELL_VALUE

                DirectCast(lobjBuyOrderInfo, DerivativesOrderInfo).Symbol = DirectCast(lobjBuyOrderInfo, DerivativesOrderInfo).ContractInfo.Symbol
                DirectCast(lobjSellOrderInfo, DerivativesOrderInfo).Symbol = DirectCast(lobjSellOrderInfo, DerivativesOrderInfo).ContractInfo.Symbol

                DirectCast(lobjBuyOrderInfo, DerivativesOrderInfo).InstrumentName = DirectCast(lobjBuyOrderInfo, DerivativesOrderInfo).ContractInfo.InstrumentName
                DirectCast(lobjSellOrderInfo, DerivativesOrderInfo).InstrumentName = DirectCast(lobjSellOrderInfo, DerivativesOrderInfo).ContractInfo.InstrumentName

                DirectCast(lobjBuyOrderInfo, DerivativesOrderInfo).ExpiryDate = DirectCast(lobjBuyOrderInfo, DerivativesOrderInfo).ContractInfo.ExpiryDate
                DirectCast(lobjSellOrderInfo, DerivativesOrderInfo).ExpiryDate = DirectCast(lobjSellOrderInfo, DerivativesOrderInfo).ContractInfo.ExpiryDate

                DirectCast(lobjBuyOrderInfo, DerivativesOrderInfo).StrikePrice = DirectCast(lobjBuyOrderInfo, DerivativesOrderInfo).ContractInfo.StrikePrice
                DirectCast(lobjSellOrderInfo, DerivativesOrderInfo).StrikePrice = DirectCast(lobjSellOrderInfo, DerivativesOrderInfo).ContractInfo.StrikePrice

                DirectCast(lobjBuyOrderInfo, DerivativesOrderInfo).OptionType = DirectCast(lobjBuyOrderInfo, DerivativesOrderInfo).ContractInfo.OptionType
                DirectCast(lobjSellOrderInfo, DerivativesOrderInfo).OptionType = DirectCast(lobjSellOrderInfo, DerivativesOrderInfo).ContractInfo.OptionType

                DirectCast(lobjBuyOrderInfo, DerivativesOrderInfo).Token = DirectCast(lobjBuyOrderInfo, DerivativesOrderInfo).ContractInfo.Id
                DirectCast(lobjSellOrderInfo, DerivativesOrderInfo).Token = DirectCast(lobjSellOrderInfo, DerivativesOrderInfo).ContractInfo.Id
            End If

            ' The same back-office id goes into both LoginId and BackOfficeId on each order.
            lobjBuyOrderInfo.LoginId = pstrBackOfficeId : lobjSellOrderInfo.LoginId = pstrBackOfficeId
            lobjBuyOrderInfo.BackOfficeId = pstrBackOfficeId : lobjSellOrderInfo.BackOfficeId = pstrBackOfficeId
            lobjBuyOrderInfo.Exchange = pintExchangeId : lobjSellOrderInfo.Exchange = pintExchangeId
            lobjBuyOrderInfo.Market = pintMarketId : lobjSellOrderInfo.Market = pintMarketId

            ' Token is assigned again from the scrip's Id. This is the same object attached in
            ' either branch, so both paths end with Token equal to lobjScrip.Id.
            lobjBuyOrderInfo.Token = lobjScrip.Id : lobjSellOrderInfo.Token = lobjScrip.Id

            larrOrders.Add(lobjBuyOrderInfo)
            larrOrders.Add(lobjSellOrderInfo)
        Else
            CommonDialog.MyMessage.Show("Scrip Not found.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End If

        Return larrOrders
    End Function
#End Region

#Region "Validate"
    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure, putting its text in
    ''' pstrMessage and returning False. On success pstrMessage is left untouched and True is
    ''' returned.
    ''' </summary>
    Private Function ValidateControls(ByRef pstrMessage As String) As Boolean
        If ctlUserControl.SubUserBackOfficeId.Trim.Length = 0 Then
            pstrMessage = "Mandatory Parameter : Login ID cant be blank. "
            Return False
        End If
        If mstrSymbol.Trim.Length = 0 Then
            pstrMessage = "Mandatory Parameter : Symbol cant be blank. "
            Return False
        End If
        ' OrElse keeps CDbl from being called on blank text. A quantity of 0 or a negative number
        ' fails here.
        If txtQuantity.Text.Trim.Length = 0 OrElse Not CDbl(txtQuantity.Text) > 0 Then
            pstrMessage = "Quantity/Lot size should be greater than 0. "
            Return False
        End If
        If txtBuyPrice.Text.Trim.Length = 0 Then
            pstrMessage = "Mandatory Parameter : Buy Price missing . "
            Return False
        End If
        ' A buy price that converts to zero, such as "0" or "0.00", is rejected as a market order,
        ' so only limit prices pass.
        If CDbl(txtBuyPrice.Text) = 0 Then
            pstrMessage = " Buy Market Order Not Allowed . "
            Return False
        End If

        If txtSellPrice.Text.Trim.Length = 0 Then
            pstrMessage = "Mandatory Parameter : Sell Price missing . "
            Return False
        End If
        If CDbl(txtSellPrice.Text) = 0 Then
            pstrMessage = "Sell Market Order Not Allowed . "
            Return False
        End If

        ' Equity needs a series. Every other market needs instrument name, expiry date and strike
        ' price. Option type is not checked here, although ValidateScript receives it.
        If mintMarketId = MKT_EQUITY_VALUE Then
            If mstrSeries.Trim.Length = 0 Then
                pstrMessage = "Mandatory Parameter : Series cant be blank. "
                Return False
            End If
        Else
            If mstrInstrumentName.Trim.Length = 0 Then
                pstrMessage = "Mandatory Parameter : InstrumentName cant be blank. "
                Return False
            End If
            If mstrExpiryDate.Trim.Length = 0 Then
                pstrMessage = "Mandatory Parameter : ExpiryDate cant be blank. "
                Return False
            End If
            If mstrStrikePrice.Trim.Length = 0 Then
                pstrMessage = "Mandatory Parameter : StikePrice cant be blank. "
                Return False
            End If

        End If

        ' The scrip source is chosen here as in GetCurrentlySelectedScript, so a scrip that one
        ' source rejects gives "Invalid Scrip." even when all fields are filled.
        If gblnZALROROAll OrElse gblnZALROROSelf Then
            If Not gobjUtilitySQLScript.ValidateScript(mintExchangeId, mintMarketId, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSymbol, mstrSeries) Then
                pstrMessage = "Invalid Scrip."
                Return False
            End If
        Else
            If Not gobjUtilityScript.ValidateScript(mintExchangeId, mintMarketId, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSymbol, mstrSeries) Then
                pstrMessage = "Invalid Scrip."
                Return False
            End If
        End If

        ' Manual entry skips the frequency and strategy checks. Each ElseIf runs only when the
        ' earlier conditions are false. A valid duration or round count therefore still leads on
        ' to the strategy-name check.
        If Not mblnIsManualEntry Then
            If cboFrequency.Text.Trim.ToUpper = "Limited Time".Trim.ToUpper AndAlso (txtDuration.Text.Trim.Length = 0 OrElse CDbl(txtDuration.Text) <= 0) Then
                pstrMessage = "Madatory Parameter : Duration should be Greater than 0. "
                Return False
            ElseIf cboFrequency.Text.Trim.ToUpper = "Limited Rounds".Trim.ToUpper AndAlso (txtRounds.Text.Trim.Length = 0 OrElse CDbl(txtRounds.Text) <= 0) Then
                pstrMessage = "Madatory Parameter : Number of Rounds should be Greater than 0. "
                Return False
            ElseIf txtStrategyName.Text.Trim.Length = 0 Then
                pstrMessage = "Madatory Parameter : Strategy Name Missing "
                Return False

            End If
        End If

        Return True
    End Function
#End Region

#Region "Pro CLient Checked"
    ''' <summary>
    ''' Checking pro client locks the user control to BROKER_ID. Unchecking restores the logged-in
    ''' user's back-office id, re-enables the control and asks it to reset its display.
    ''' </summary>
    Private Sub chkProClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged
        If chkProClient.Checked Then
            ctlUserControl.SetTxtBackOfficeId = BROKER_ID
            ctlUserControl.Enabled = False
        Else
            ctlUserControl.SetTxtBackOfficeId = gobjUtilityLoginDetails.UserBackOfficeId
            ' If the restored value equals BROKER_ID, the box is cleared, so that unchecking never
            ' leaves the broker id selected for a client order. Only the control's text is
            ' upper-cased before comparing.
            If ctlUserControl.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID OrElse ctlUserControl.Text.Trim.ToUpper = BROKER_ID Then
                ctlUserControl.SetTxtBackOfficeId = ""
            End If
            ctlUserControl.Enabled = True
            ctlUserControl.ResetControlDisplay = True
        End If
    End Sub
#End Region

#Region "Target Control Script GotFocus"

    ''' <summary>
    ''' Keeps the sell price derived as buy price plus difference. For example, buy 100.5 and
    ''' difference 0.25 give sell 100.75. A blank buy price is set to 0, which fires this handler
    ''' again with a parsable value.
    ''' </summary>
    Private Sub txtSellPriceDiff_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSellPriceDiff.TextChanged, txtBuyPrice.TextChanged
        If txtBuyPrice.Text.Trim.Length = 0 Then txtBuyPrice.Text = 0
        ' The sell price is only rewritten when both texts parse. A partly typed difference such
        ' as "-" leaves the sell price unchanged.
        If Double.TryParse(txtSellPriceDiff.Text, Nothing) AndAlso Double.TryParse(txtBuyPrice.Text, Nothing) Then
            txtSellPrice.Text = CDbl(txtBuyPrice.Text) + CDbl(txtSellPriceDiff.Text)
        End If
    End Sub

#End Region

#Region "Key Down"
    ''' <summary>
    ''' Escape hides the form rather than closing it, so the same instance and its field values
    ''' remain available.
    ''' </summary>
    Private Sub frmQuoteOrderEntry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyData = Keys.Escape Then
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Steps the quantity by the scrip's board lot. With a lot of 50, a quantity of 150 goes to 100
    ''' on Down and to 200 on Up. Any conversion error, such as non-numeric text, is swallowed and
    ''' the text stays as it was.
    ''' </summary>
    Private Sub txtQuantity_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtQuantity.KeyDown
        Try
            Dim lintBoardLotQty As Long = 0
            Dim ltxtQuantity As TextBox
            If mobjScrip IsNot Nothing Then
                ltxtQuantity = CType(sender, TextBox)
                If mintMarketId = MKT_EQUITY_VALUE Then
                    lintBoardLotQty = CType(mobjScrip, SecurityBase).BoardLotQuantity
                Else
                    lintBoardLotQty = CType(mobjScrip, ContractBase).BoardLotQuantity
                End If
                If e.KeyCode = Keys.Down Then
                    ' A quantity equal to one lot is not reduced on Down, so stepping never
                    ' reaches 0. A result below zero, for example 30 − 50, is reset to one lot.
                    If CInt(ltxtQuantity.Text) <> lintBoardLotQty Then
                        ltxtQuantity.Text = CInt(ltxtQuantity.Text) - lintBoardLotQty
                    End If
                    If CInt(ltxtQuantity.Text) < 0 Then ltxtQuantity.Text = lintBoardLotQty
                ElseIf e.KeyCode = Keys.Up Then
                    ltxtQuantity.Text = CInt(ltxtQuantity.Text) + lintBoardLotQty
                End If
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub txtQuantity_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuantity.GotFocus
        PopulateScrip()
    End Sub
    ''' <summary>
    ''' For the currency market, when the price text is longer than 5 characters and
    ''' gintHighlightedDecInMBPMW is positive, the last that many characters are selected. For
    ''' example, "74.1250" with a value of 2 selects "50". In every other case the box just receives
    ''' focus.
    ''' </summary>
    Private Sub txtPrice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBuyPrice.GotFocus, _
                                                                                                txtSellPrice.GotFocus
        PopulateScrip()
        Dim ltxtPrice As TextBox
        ltxtPrice = CType(sender, TextBox)
        If Me.mintMarketId = MKT_CURRENCY_VALUE Then
            If ltxtPrice.Text.Length > 5 Then
                If ltxtPrice.Text.Length > 5 AndAlso gintHighlightedDecInMBPMW > 0 AndAlso ltxtPrice.Text.Length >= gintHighlightedDecInMBPMW Then
                    ltxtPrice.Select(ltxtPrice.Text.Length - gintHighlightedDecInMBPMW, gintHighlightedDecInMBPMW)
                Else
                    ltxtPrice.Focus()
                End If
            Else : ltxtPrice.Focus()
            End If
        Else
            ltxtPrice.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Steps a price by one tick on Up or Down. TickSize is held as an integer and scaled: divided
    ''' by 100 for equity and other markets, and by 10,000,000 for currency. For example, equity
    ''' TickSize 5 gives 0.05, and currency TickSize 25000 gives 0.0025.
    ''' </summary>
    Private Sub lobjtxtPrice_KeyDown(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSellPrice.KeyDown, txtBuyPrice.KeyDown, txtSellPriceDiff.KeyDown
        Dim zalroroValue As Double
        Dim ldblTickValue As Double = 0
        Dim ltxtPrice As TextBox
        Dim llngTickValue As Long
        ltxtPrice = CType(sender, TextBox)
        Try
            If mobjScrip IsNot Nothing Then
                If mintMarketId = MKT_EQUITY_VALUE Then
                    llngTickValue = CType(mobjScrip, Utilities.SecurityBase).TickSize
                    ldblTickValue = Double.Parse(llngTickValue.ToString) / 100
                ElseIf mintMarketId = MKT_CURRENCY_VALUE Then
                    llngTickValue = CType(mobjScrip, Utilities.ContractBase).TickSize
                    ldblTickValue = Double.Parse(llngTickValue.ToString) / 10000000
                Else
                    llngTickValue = CType(mobjScrip, Utilities.ContractBase).TickSize
                    ldblTickValue = Double.Parse(llngTickValue.ToString) / 100
                End If

                ' Blank text or a lone "/" counts as 0, so Up from an empty box gives exactly one
                ' tick.
                If ltxtPrice.Text.Trim.Length = 0 OrElse ltxtPrice.Text.Trim = "/" Then
                    zalroroValue = 0
                Else
                    zalroroValue = CDbl(ltxtPrice.Text)
                End If

                ' A zero tick disables stepping. On Down, a price equal to one tick is left
                ' unchanged. A result below zero, for example 0.03 − 0.05, is clamped to "0".
                If ldblTickValue > 0 AndAlso e.KeyCode = Keys.Down Then
                    If Not zalroroValue = ldblTickValue Then
                        ltxtPrice.Text = zalroroValue - ldblTickValue
                    End If
                    If CDbl(ltxtPrice.Text) < 0 Then
                        ltxtPrice.Text = "0"
                    End If
                ElseIf ldblTickValue > 0 AndAlso e.KeyCode = Keys.Up Then
                    ltxtPrice.Text = zalroroValue + ldblTickValue
                ElseIf e.KeyCode = Keys.Delete Then
                    ' Delete is marked handled and so is not processed by the text box. This
                    ' happens only while mobjScrip is set, because the branch sits inside that
                    ' check.
                    e.Handled = True
                End If
            End If
        Catch ex As Exception
            ' Failures, such as non-numeric text in CDbl, are logged together with the scaled tick
            ' value and not shown to the user.
            Logger.WriteLog("Error in lobjtxtPrice.keydown:" & ex.Message)
            Logger.WriteLog(" Value of TickSize " & ldblTickValue)
        End Try
    End Sub
#End Region

#Region "Multi Leg Order Entry"
    ''' <summary>
    ''' Notify Multi-Leg that only the particular leg is sent from this form and there is
    ''' no party to react to the orders.So,Ask Tick to do ForceFull for the scripts
    ''' </summary>
    ''' <param name="pstrBuySellIndicator"></param>
    ''' <remarks></remarks>

    Private Sub OrderSentToServer(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        ' Both arguments pass through to ForceFullOrderSent unchanged and in the same order.
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
    End Sub
#End Region

#Region "Key Down setting"
    ''' <summary>
    ''' Attaches ControlKeyDown to every control in the tree, recursing into containers. Each call
    ''' adds another handler, so calling it twice on the same controls makes ControlKeyDown run
    ''' twice per key press.
    ''' </summary>
    Private Sub SetKeyDownControl(ByRef pobjControls As System.Windows.Forms.Control.ControlCollection)
        Dim lobjControl As System.Windows.Forms.Control
        For Each lobjControl In pobjControls

            AddHandler lobjControl.KeyDown, AddressOf ControlKeyDown

            ' Call this procedure recursively to process each child control.
            If lobjControl.Controls.Count > 0 Then
                Me.SetKeyDownControl(lobjControl.Controls)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handles control's key down event
    ''' if Return key is pressed --> Manual Punching for Buy or Sell order 
    ''' if Ctrl key is pressed --> Manual Punching for sell order (only in tradelink)
    ''' </summary>
    ''' <param name="sender">Control's reference for which the Key down event occured</param>
    ''' <param name="e">Key Down event details</param>
    ''' <remarks></remarks>
    Private Sub ControlKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim lfrmPopup As System.Windows.Forms.Form
        Dim lintHandle As IntPtr

        ' With custom keys off, Enter starts the buy side in state 1. The Control key saves the
        ' sell side in state 2 only when CONTROL_ON_ORDER_ENTRY is set.
        If Not gblnCustomOrderEntryKeys Then
            'custom entry key is not On -- takes keys defined by user
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.ControlKey Then
                If e.KeyCode = Keys.Enter AndAlso Me.mintOrderEntryState = 1 Then
                    'Buy order displayed and Enter key pressed
                    Start()
                ElseIf e.KeyCode = Keys.ControlKey AndAlso Me.mintOrderEntryState = 2 AndAlso CONTROL_ON_ORDER_ENTRY Then
                    'Sell order displayed and control key pressed (tradelink)
                    SaveOrder()
                End If
            End If
        Else
            'custom entry key is On -- take key defined by user
            If gstrOrderKey1.Trim.Length > 0 AndAlso gstrOrderKey2.Trim.Length > 0 Then
                ' Custom keys are matched against the Keys enum name, so gstrOrderKey1 must hold
                ' text like "F5" in exactly that case. If either key setting is blank, neither
                ' action fires. mintOrderPuncedCount is counted only on this path.
                If e.KeyCode.ToString = gstrOrderKey1 AndAlso Me.mintOrderEntryState = 1 Then
                    'Buy order displayed and Enter key pressed
                    Me.mintOrderPuncedCount += 1
                    Logger.WriteLog("Order Punced Count " & mintOrderPuncedCount)
                    Start()
                ElseIf e.KeyCode.ToString = gstrOrderKey2 AndAlso Me.mintOrderEntryState = 2 Then
                    'Sell order displayed and control key pressed (tradelink)
                    Me.mintOrderPuncedCount += 1
                    Logger.WriteLog("Order Punced Count " & mintOrderPuncedCount)
                    SaveOrder()
                End If
            End If
        End If

        ' Escape and Delete are kept from being forwarded to the main form. Delete does nothing
        ' further here.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape Then
                ' Escape hides the form and then moves focus. A visible popup registered under
                ' gstrActivePopupWin comes first, then the visible active MDI child, and otherwise
                ' the MDI main window. The "= IntPtr.Zero = False" test means the handle is
                ' non-zero.
                Me.Visible = False
                If Not gfrmPopupWinColl Is Nothing Then
                    lfrmPopup = CType(gfrmPopupWinColl.Item(gstrActivePopupWin), GUI.cmpForm)
                    If Not lfrmPopup Is Nothing AndAlso lfrmPopup.Visible AndAlso lfrmPopup.Handle = IntPtr.Zero = False Then
                        lintHandle = lfrmPopup.Handle
                        Putfocus(lintHandle.ToInt64)
                        ' Leaving here keeps the MDI focus code below from taking focus away from
                        ' the popup just focused.
                        Exit Sub
                    End If
                End If
                If Not gfrmMDIMain.ActiveMdiChild Is Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle = IntPtr.Zero = False Then
                    lintHandle = gfrmMDIMain.ActiveMdiChild.Handle
                    Putfocus(lintHandle.ToInt64)

                Else : lintHandle = gfrmMDIMain.Handle
                    Putfocus(lintHandle.ToInt64)
                End If
            End If

        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            'ctrl key is pressed with tab key
            gfrmMDIMain.setFocusToOrdFormParent()
        Else
            ' Every other key, including an Enter or order key already acted on above, is also
            ' passed to the main form's key handler. Order keys are therefore not consumed here.
            gfrmMDIMain.frmMDI_KeyDown(sender, e)

        End If

    End Sub
#End Region

#Region "Auto Quote Entry"
    ''' <summary>
    ''' Maps the frequency choice to Process(rounds, duration). Unlimited gives (0, 0), Limited Time
    ''' with 30 gives (0, 30), and Limited Rounds with 5 gives (5, 0). Any other frequency text
    ''' returns True without calling Process.
    ''' </summary>
    Private Function AutoQuoteEntry() As Boolean
        'Check frequency on basis of time / No of rounds.

        Dim blnReturnVal As Boolean = True

        If cboFrequency.Text.Trim.ToUpper = "Unlimited".ToUpper Then
            blnReturnVal = Process(0, 0)
        ElseIf cboFrequency.Text.Trim.ToUpper = "Limited Time".Trim.ToUpper Then
            If CInt(txtDuration.Text) > 0 Then
                blnReturnVal = Process(0, CInt(txtDuration.Text))
                If blnReturnVal = True Then
                    ' The start time is stamped only for a timed run that Process accepted.
                    lblTime.Text = Now.ToString
                End If
            Else
                blnReturnVal = False
                CommonDialog.MyMessage.Show("Duration should be greater than 0 if " & _
                        "Limited Rounds selected.", gstrMyTitle, _
                        Me.Text, CommonDialog.CustomDialogIcons.Information)
            End If
        ElseIf cboFrequency.Text.Trim.ToUpper = "Limited Rounds".Trim.ToUpper Then
            If CInt(txtRounds.Text) > 0 Then
                blnReturnVal = Process(CInt(txtRounds.Text), 0)
            Else
                blnReturnVal = False
                CommonDialog.MyMessage.Show("Rounds should be greater than 0 if " & _
                        "Limited Rounds selected.", gstrMyTitle, _
                        Me.Text, CommonDialog.CustomDialogIcons.Information)
            End If
        End If
        Return blnReturnVal
    End Function
#End Region

End Class
