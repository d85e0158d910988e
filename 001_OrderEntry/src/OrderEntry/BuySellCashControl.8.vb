' Reacts to a change of book type in the order entry control by enabling, clearing and filling the
' price, protection percent and trigger price fields. Changes made while FillBookType is on the
' call stack are ignored, so only changes after the list is filled take effect. Limit, market and
' block deal types share one branch; SLM, OCO, SL and all other types share the other. In Add mode
' a blank price is filled from a chain: the security's default price, then the best opposite-side
' price held by the main MDI form, then the order's own Price, then "0.00". A protection percent
' default is filled only where the price is zero.
Imports Constants
Imports Controls
Imports Infrastructure

Namespace OrderEntry
Partial Public Class BuySellCashControl

    Implements IBuySellControl

#Region "Combo value change"

    ''' <summary>
    ''' when book type seleted index changes, hide relative fields visible/not visible
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cboBookType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboBookType.SelectedIndexChanged

        ' The stack trace is turned into text and searched for "FillBookType", so renaming that
        ' method silently disables this guard.
        Dim objStackTrace As New StackTrace

        ' Set on each change to reduce flicker while several controls repaint in the same pass.
        DoubleBuffered = True

        Try

            ' IndexOf returns -1 when FillBookType is not a caller, so a change made while that
            ' method populates the combo leaves every field untouched.
            If objStackTrace.ToString.IndexOf("FillBookType") = -1 Then

                ' The label is reset on each change and only the OCO branch switches it to "Stp.
                ' Price", so moving away from OCO restores the trigger wording.
                lblTriggerPrice.Text = "Trg. Price"

                ' Zero means no preference default; the later checks treat 0 as "do not fill".
                Dim dblDefaultProtPercetage As Double = 0

                ' Setting 21 is trimmed first, so an empty or all-blank setting leaves the default
                ' at 0; a non-numeric value makes CDbl throw, which jumps to the Catch and skips
                ' every later field change.
                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(21).Trim) Then
                    dblDefaultProtPercetage = CDbl(mobjOrderEntry.OrderPrefSettings(21))
                End If

                ' Combo text is trimmed and both sides are upper-cased, so the match ignores case
                ' and surrounding spaces.
                If (cboBookType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_LIMIT.ToUpper OrElse _
                    cboBookType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_MKT.ToUpper OrElse _
                    cboBookType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_BLOCKDEAL.ToUpper) Then

                    ' Market orders carry no price, so the price is forced to "0.00" and locked;
                    ' other types in this group get an editable price.
                    If cboBookType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_MKT.ToUpper Then
                        txtPrice.Text = "0.00"
                        txtPrice.Enabled = False
                    Else
                        txtPrice.Enabled = True
                    End If

                    ' A protection percent only applies to a zero price: "101.50" clears and
                    ' disables it, while "0.00" or text that is not numeric leaves it editable.
                    If IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) <> 0 Then
                        txtProtPercent.Text = ""
                        txtProtPercent.Enabled = False
                    Else
                        txtProtPercent.Enabled = True
                    End If

                    ' Defaults are filled only in Add mode; Edit mode keeps the stored protection
                    ' percent and only clears the trigger.
                    If mobjOrderEntry.Mode = MODES.Add Then

                        ' AndAlso short-circuits, so IsNumeric is checked before CDbl or CDec runs
                        ' and no cast is attempted on text that is not numeric.
                        If IsNumeric(txtPrice.Text) AndAlso (CDbl(txtPrice.Text) = 0 AndAlso Not mobjOrderEntry.SecurityInfo Is Nothing) Then
                            ' The security's own protection percent wins when it is numeric,
                            ' nonzero and IsDefaultOrdSettings is set; otherwise the preference
                            ' value from setting 21 is used.
                            If Not mobjOrderEntry.SecurityInfo Is Nothing AndAlso
                                Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultProtPer) AndAlso
                                IsNumeric(mobjOrderEntry.SecurityInfo.defaultProtPer) AndAlso
                                CDec(mobjOrderEntry.SecurityInfo.defaultProtPer) <> 0 AndAlso
                                mobjOrderEntry.SecurityInfo.IsDefaultOrdSettings Then

                                ' The security value is copied as text, with no reformatting.
                                txtProtPercent.Text = mobjOrderEntry.SecurityInfo.defaultProtPer

                            ElseIf dblDefaultProtPercetage <> 0 AndAlso IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) = 0 Then
                                ' CStr of the preference value drops trailing zeros, so a setting
                                ' of 2.50 shows as "2.5".
                                txtProtPercent.Text = CStr(dblDefaultProtPercetage)
                            End If

                        Else
                            ' Reached when the price is nonzero, not numeric, or SecurityInfo is
                            ' Nothing; with a zero price and no SecurityInfo the preference
                            ' default still applies, otherwise the field is emptied.
                            If dblDefaultProtPercetage <> 0 AndAlso IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) = 0 Then
                                txtProtPercent.Text = CStr(dblDefaultProtPercetage)
                            Else
                                txtProtPercent.Text = ""
                            End If
                        End If

                        txtTriggerPrice.Text = ""

                    ElseIf mobjOrderEntry.Mode = MODES.Edit Then
                        txtTriggerPrice.Text = ""
                    End If

                    ' None of the limit, market or block deal types takes a trigger, so the field
                    ' is locked in every mode.
                    txtTriggerPrice.Enabled = False

                    ' Only Limit gets a defaulted price: Market was zeroed above and Block deal
                    ' keeps whatever is already typed.
                    If mobjOrderEntry.Mode = MODES.Add Then
                        If cboBookType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_LIMIT.ToUpper Then
                            Dim dblOtherSidePrice As Double

                            dblOtherSidePrice = 0

                            ' Any indicator other than BUY is treated as a sell; a buy takes the
                            ' ask and a sell takes the bid, and a zero or negative quote leaves
                            ' the value at 0.
                            If mobjOrderEntry.BuySellIndicator = Constants.General.BUY.ToUpper Then
                                If modMDI.gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                                    dblOtherSidePrice = modMDI.gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                                End If
                            Else
                                If modMDI.gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                                    dblOtherSidePrice = modMDI.gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                                End If
                            End If

                            ' Fallback example: with no usable security default, a buy with an ask
                            ' of 250.35 gets "250.35"; with no ask and an order Price of "248" it
                            ' gets "248"; with neither it gets "0.00".
                            If Not (mobjOrderEntry.SecurityInfo Is Nothing) AndAlso _
                                Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultPrice) AndAlso _
                                IsNumeric(mobjOrderEntry.SecurityInfo.defaultPrice) AndAlso _
                                CDec(mobjOrderEntry.SecurityInfo.defaultPrice) <> 0 AndAlso _
                                mobjOrderEntry.SecurityInfo.IsDefaultOrdSettings Then

                                txtPrice.Text = mobjOrderEntry.SecurityInfo.defaultPrice

                            ElseIf (dblOtherSidePrice > 0) Then
                                ' CStr gives no fixed decimals, so an ask of 250.5 shows as
                                ' "250.5".
                                txtPrice.Text = CStr(dblOtherSidePrice)
                            ElseIf IsNumeric(mobjOrderEntry.Price) AndAlso CDbl(mobjOrderEntry.Price) > 0 Then
                                txtPrice.Text = mobjOrderEntry.Price
                            Else
                                txtPrice.Text = "0.00"
                            End If
                        End If

                    End If

                Else

                    ' SLM takes no price, so it is zeroed and locked while the protection percent
                    ' is emptied and unlocked.
                    If cboBookType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_SLM.ToUpper Then
                        txtPrice.Text = "0.00"
                        txtPrice.Enabled = False
                        txtProtPercent.Text = ""
                        txtProtPercent.Enabled = True

                        ' Because the price was just set to "0.00", the Else path is the one that
                        ' runs, and it fills the protection default whatever the mode.
                        If IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) <> 0 Then
                            txtProtPercent.Enabled = False
                        Else
                            txtProtPercent.Enabled = True

                            ' Same precedence as the limit group: the security default when
                            ' IsDefaultOrdSettings is set, else the nonzero preference value.
                            If IsNumeric(txtPrice.Text) AndAlso (CDbl(txtPrice.Text) = 0 AndAlso Not mobjOrderEntry.SecurityInfo Is Nothing) Then
                                If Not mobjOrderEntry.SecurityInfo Is Nothing AndAlso
                                   Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultProtPer) AndAlso
                                    IsNumeric(mobjOrderEntry.SecurityInfo.defaultProtPer) AndAlso
                                    CDec(mobjOrderEntry.SecurityInfo.defaultProtPer) <> 0 AndAlso
                                    mobjOrderEntry.SecurityInfo.IsDefaultOrdSettings Then
                                    txtProtPercent.Text = mobjOrderEntry.SecurityInfo.defaultProtPer
                                ElseIf dblDefaultProtPercetage <> 0 AndAlso IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) = 0 Then
                                    txtProtPercent.Text = CStr(dblDefaultProtPercetage)
                                End If

                            Else
                                If dblDefaultProtPercetage <> 0 AndAlso IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) = 0 Then
                                    txtProtPercent.Text = CStr(dblDefaultProtPercetage)
                                Else
                                    txtProtPercent.Text = ""
                                End If
                            End If
                        End If
                    ElseIf cboBookType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_OCO.ToUpper Then
                        ' For OCO the trigger field holds a stop price, so only its label changes;
                        ' the field is enabled at the end of this branch.
                        lblTriggerPrice.Text = "Stp. Price"

                        txtPrice.Enabled = True
                        ' Cleared before pricing, so when the defaulted price turns out nonzero
                        ' the field stays empty as well as disabled.
                        txtProtPercent.Text = ""

                        Dim dblOtherSidePrice As Double

                        dblOtherSidePrice = 0

                        ' The OCO price is defaulted only in Add mode, using the same chain as
                        ' Limit; Edit keeps the stored price.
                        If mobjOrderEntry.Mode = MODES.Add Then

                            If mobjOrderEntry.BuySellIndicator = Constants.General.BUY.ToUpper Then
                                If modMDI.gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                                    dblOtherSidePrice = modMDI.gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                                End If
                            Else
                                If modMDI.gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                                    dblOtherSidePrice = modMDI.gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                                End If
                            End If

                            If Not (mobjOrderEntry.SecurityInfo Is Nothing) AndAlso _
                                Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultPrice) AndAlso _
                                IsNumeric(mobjOrderEntry.SecurityInfo.defaultPrice) AndAlso _
                                CDec(mobjOrderEntry.SecurityInfo.defaultPrice) <> 0 AndAlso _
                                mobjOrderEntry.SecurityInfo.IsDefaultOrdSettings Then

                                txtPrice.Text = mobjOrderEntry.SecurityInfo.defaultPrice

                            ElseIf (dblOtherSidePrice > 0) Then
                                txtPrice.Text = CStr(dblOtherSidePrice)
                            ElseIf IsNumeric(mobjOrderEntry.Price) AndAlso CDbl(mobjOrderEntry.Price) > 0 Then
                                txtPrice.Text = mobjOrderEntry.Price
                            Else
                                txtPrice.Text = "0.00"
                            End If
                        End If

                        ' Decided after defaulting, so a price filled from the ask or bid disables
                        ' the protection percent.
                        If IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) <> 0 Then
                            txtProtPercent.Enabled = False
                        Else

                            txtProtPercent.Enabled = True
                            If IsNumeric(txtPrice.Text) AndAlso (CDbl(txtPrice.Text) = 0 AndAlso Not mobjOrderEntry.SecurityInfo Is Nothing) Then

                                If Not mobjOrderEntry.SecurityInfo Is Nothing AndAlso _
                                   Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultProtPer) AndAlso _
                                    IsNumeric(mobjOrderEntry.SecurityInfo.defaultProtPer) AndAlso _
                                    CDec(mobjOrderEntry.SecurityInfo.defaultProtPer) <> 0 AndAlso _
                                    mobjOrderEntry.SecurityInfo.IsDefaultOrdSettings Then
                                    txtProtPercent.Text = mobjOrderEntry.SecurityInfo.defaultProtPer
                                ElseIf dblDefaultProtPercetage <> 0 AndAlso IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) = 0 Then
                                    txtProtPercent.Text = CStr(dblDefaultProtPercetage)
                                End If

                            Else
                                If dblDefaultProtPercetage <> 0 AndAlso IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) = 0 Then
                                    txtProtPercent.Text = CStr(dblDefaultProtPercetage)
                                Else
                                    txtProtPercent.Text = ""
                                End If
                            End If
                        End If

                    Else

                        ' SL and any type not named above get an editable price and an empty
                        ' protection percent.
                        txtPrice.Enabled = True

                        txtProtPercent.Text = ""

                        If IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) <> 0 Then
                            txtProtPercent.Enabled = False
                        Else
                            txtProtPercent.Enabled = True
                        End If

                        ' Only SL gets the defaulted price; other remaining types keep the typed
                        ' price.
                        If cboBookType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_SL.ToUpper Then
                            Dim dblOtherSidePrice As Double

                            dblOtherSidePrice = 0

                            If mobjOrderEntry.Mode = MODES.Add Then

                                If mobjOrderEntry.BuySellIndicator = Constants.General.BUY.ToUpper Then

                                    If modMDI.gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                                        dblOtherSidePrice = modMDI.gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                                    End If
                                Else

                                    If modMDI.gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                                        dblOtherSidePrice = modMDI.gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                                    End If
                                End If

                                If Not (mobjOrderEntry.SecurityInfo Is Nothing) AndAlso _
                                        Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultPrice) AndAlso _
                                        IsNumeric(mobjOrderEntry.SecurityInfo.defaultPrice) AndAlso _
                                        CDec(mobjOrderEntry.SecurityInfo.defaultPrice) <> 0 AndAlso _
                                        mobjOrderEntry.SecurityInfo.IsDefaultOrdSettings Then

                                    txtPrice.Text = mobjOrderEntry.SecurityInfo.defaultPrice

                                ElseIf (dblOtherSidePrice > 0) Then
                                    txtPrice.Text = CStr(dblOtherSidePrice)
                                ElseIf IsNumeric(mobjOrderEntry.Price) AndAlso CDbl(mobjOrderEntry.Price) > 0 Then
                                    txtPrice.Text = mobjOrderEntry.Price
                                Else
                                    txtPrice.Text = "0.00"
                                End If
                            End If

                            ' Unlike the Limit branch, this check has no mode test, so in Edit
                            ' mode a zero price also receives the protection default.
                            If IsNumeric(txtPrice.Text) AndAlso (CDbl(txtPrice.Text) = 0 AndAlso Not mobjOrderEntry.SecurityInfo Is Nothing) Then
                                If Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultProtPer) AndAlso _
                                    IsNumeric(mobjOrderEntry.SecurityInfo.defaultProtPer) AndAlso _
                                    CDec(mobjOrderEntry.SecurityInfo.defaultProtPer) <> 0 AndAlso _
                                    mobjOrderEntry.SecurityInfo.IsDefaultOrdSettings Then
                                    txtProtPercent.Text = mobjOrderEntry.SecurityInfo.defaultProtPer

                                ElseIf dblDefaultProtPercetage <> 0 AndAlso IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) = 0 Then
                                    txtProtPercent.Text = CStr(dblDefaultProtPercetage)
                                End If

                            Else
                                If dblDefaultProtPercetage <> 0 AndAlso IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text) = 0 Then
                                    txtProtPercent.Text = CStr(dblDefaultProtPercetage)
                                Else
                                    txtProtPercent.Text = ""
                                End If
                            End If
                        End If

                    End If

                    ' Every type outside the limit, market and block deal group takes a trigger,
                    ' so the field is unlocked here.
                    txtTriggerPrice.Enabled = True
                    ' Edit mode keeps the stored trigger; other modes start from "0.00".
                    If mobjOrderEntry.Mode <> MODES.Edit Then
                        txtTriggerPrice.Text = "0.00"
                    End If

                End If

            End If

        Catch ex As Exception
            ' Only the message is logged and the error is not rethrown, so fields changed before
            ' the failure keep their new values.
            Logger.WriteLog("BookTYpe SElected IndexChange:" + ex.Message)
        End Try
    End Sub
#End Region

End Class
End Namespace
