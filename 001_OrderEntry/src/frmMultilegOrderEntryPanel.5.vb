' Fills the multileg order form from the first element of pobjScriptInfoHash by populating up to
' four MultiLegOrderEntryControl rows held at pnlBase.Controls indexes 4, 3, 2 and 1.
' SetDefaultScript first resets the form height and TotalNoLeg, then validates exchange, market
' and capacity group. It then takes one of three paths: a fixed two-leg layout for derivative or
' currency contracts whose Id is above 50000000, a layout with as many legs as cboLegType selects
' for other derivative or currency contracts, and an equity layout that does the same from
' security data. Each filled leg gets scrip fields, market, quantity, side and rate, grows the
' form and bumps TotalNoLeg. Its unique identifier is passed to SendOpenMsgForNewRecord and added
' to mobjTokenList. The shared flag mblnIsLegRefresh_MultiLeg turns away calls that arrive while
' cboLegType is being changed, and Finally clears it.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Constants
Imports CommonDialog
Imports OrderEntry
Imports Utilities

Partial Public Class frmMultilegOrderEntryPanel
    Inherits GUI.cmpForm

#Region "SetDefaultScript"

    ''' <summary>
    ''' Only element 0 of pobjScriptInfoHash is read, and any further elements are ignored. That
    ''' element must be an OrderInfo. For derivative or currency markets it must also cast to
    ''' DerivativesOrderInfo, and for equity to CashOrderInfo; otherwise CType throws and the Catch
    ''' shows the message. Mode defaults to Chr(0), which counts as "not E". buysellindicator only
    ''' matters in the fixed two-leg path: 0 alternates sides by leg count, 1 makes leg 0 BUY and
    ''' leg 1 SELL, and 2 does the reverse. Any other value leaves BuySell untouched there.
    ''' </summary>
    Public Sub SetDefaultScript(ByVal pobjScriptInfoHash As ArrayList, Optional ByVal Mode As Char = Chr(0), Optional ByVal buysellindicator As Integer = 0)


        ' Every Exit Sub below still passes through Finally, so the refresh flag is cleared on
        ' every way out. Exceptions are shown to the user and never rethrown, so the caller cannot
        ' tell a failed fill from a successful one.
        Try

            ' lintScriptCount is set to 0 and never changed, so every
            ' pobjScriptInfoHash(lintScriptCount) read below refers to the same first element.
            Dim lintScriptCount As Integer
            Dim lstrUniqueIdentifier As String
            Dim lobjContract As ContractBase
            Dim lobjFutCMS As IScript
            ' intControlIndex (and lintCtrlIndex in the equity path) holds 4, the pnlBase child
            ' index of leg 0. Legs 1, 2 and 3 are reached by subtracting 1, 2 and 3, so pnlBase
            ' must keep those four leg controls at indexes 4 down to 1.
            Dim intControlIndex As Integer
            Dim lobjSecurity As Utilities.SecurityBase
            Dim lobjSecurityCMS As IScript
            Dim lstrUniqueIdentiier_CM As String
            Dim lintCtrlIndex As Integer
            ' Used only by the loop that re-sends open messages for retained legs when the leg
            ' count check fails.
            Dim lobjRetainedLegControl As MultiLegOrderEntryControl

            ' Any Mode other than "E" relabels the form through ChangeLabeltoSubmit, including the
            ' default Chr(0). With Mode "E", the two-leg path further down loads quantity, rate
            ' and back office id from mobjDerOrderInfo instead of defaults.
            If (Mode <> "E") Then  'If its Enter
                ChangeLabeltoSubmit()
            End If

            ' The height goes back to 114 on every call, before any check. Each leg filled later
            ' adds to this base, so the final height depends only on the legs built in this call
            ' and not on earlier calls.
            Me.SuspendLayout()
            Me.Height = 114
            Me.ResumeLayout()

            ' TotalNoLeg is zeroed here and then incremented once per filled leg. Its parity after
            ' each increment decides BUY or SELL in most branches, so the order of the increment
            ' and the side assignment matters.
            TotalNoLeg = 0

            ' The flag is set to True just before cboLegType.SelectedIndex is changed further
            ' down. Any call into this method while it is True returns here, after the height and
            ' leg count reset above but before any leg is touched.
            If mblnIsLegRefresh_MultiLeg = True Then Exit Sub

            ' A Nothing or empty list skips all leg work and goes straight to the Pro/Client
            ' default step at the end, so the form is left at the reset height with TotalNoLeg at
            ' 0.
            If pobjScriptInfoHash IsNot Nothing AndAlso pobjScriptInfoHash.Count > 0 Then

                lintScriptCount = 0

                'Multileg has only two exchanges ZALVITRO and NSE.
                If ((CType(pobjScriptInfoHash(lintScriptCount), OrderEntry.OrderInfo)).ExchangeID <> Constants.General.EX_ZALVITRO_VALUE) AndAlso
                    ((CType(pobjScriptInfoHash(lintScriptCount), OrderEntry.OrderInfo)).ExchangeID <> Constants.General.EX_NSE_VALUE) Then
                    ' The check uses the first element's OrderInfo.ExchangeID. Any value other
                    ' than EX_ZALVITRO_VALUE or EX_NSE_VALUE shows the message and leaves before
                    ' any leg is changed. Later branches test the contract's own ExchangeId, which
                    ' is a different property.
                    MyMessage.Show("MultiLeg Order Only Allowed for ZALVITRO Exchange.", gstrMyTitle, Text, CustomDialogIcons.Information)
                    Exit Sub
                End If

                ' TotalNoLeg was zeroed a few lines above, so this test passes whenever MaxLeg is
                ' greater than zero. The retained-leg branch at the bottom runs only when MaxLeg
                ' is zero or negative.
                If TotalNoLeg < MaxLeg Then

                    If (CType(pobjScriptInfoHash(lintScriptCount), OrderEntry.OrderInfo).ExchangeID <> Constants.General.EX_ZALVITRO_VALUE) Then
                    End If

                    ' The empty Then part makes this a whitelist. Only MKT_DERIVATIVE_VALUE,
                    ' MKT_CURRENCY_VALUE and MKT_EQUITY_VALUE continue, and any other market shows
                    ' the message and exits. Because of this, the Else of the next test can only
                    ' be reached by equity.
                    If ((CType(pobjScriptInfoHash(lintScriptCount), OrderEntry.OrderInfo).MarketID = Constants.General.MKT_DERIVATIVE_VALUE) OrElse
                        CType(pobjScriptInfoHash(lintScriptCount), OrderEntry.OrderInfo).MarketID = Constants.General.MKT_CURRENCY_VALUE OrElse
                        CType(pobjScriptInfoHash(lintScriptCount), OrderEntry.OrderInfo).MarketID = Constants.General.MKT_EQUITY_VALUE) Then
                    Else
                        MyMessage.Show("Only Equity/Derivative And Currency Segment Allowed.", gstrMyTitle, Text, CustomDialogIcons.Information)
                        Exit Sub
                    End If
                    ' Derivative and currency instruments push the ZALVITRO equity scrip boxes of all
                    ' four legs behind the others. The equity path brings them to the front
                    ' instead.
                    If (CType(pobjScriptInfoHash(lintScriptCount), OrderEntry.OrderInfo).MarketID = Constants.General.MKT_DERIVATIVE_VALUE OrElse
                        CType(pobjScriptInfoHash(lintScriptCount), OrderEntry.OrderInfo).MarketID = Constants.General.MKT_CURRENCY_VALUE) Then
                        ' This runs before the first element is cast to DerivativesOrderInfo. A
                        ' first element that passes the market test but is not a
                        ' DerivativesOrderInfo throws only after these z-order changes have been
                        ' made.
                        lobjMultiLegOrderEntryControl.txtBSEEQScripCode.SendToBack()
                        lobjMultiLegOrderEntryControl.txtBSEEQScripId.SendToBack()
                        lobjMultiLegOrderEntryControl1.txtBSEEQScripCode.SendToBack()
                        lobjMultiLegOrderEntryControl1.txtBSEEQScripId.SendToBack()
                        lobjMultiLegOrderEntryControl2.txtBSEEQScripCode.SendToBack()
                        lobjMultiLegOrderEntryControl2.txtBSEEQScripId.SendToBack()
                        lobjMultiLegOrderEntryControl3.txtBSEEQScripCode.SendToBack()
                        lobjMultiLegOrderEntryControl3.txtBSEEQScripId.SendToBack()

                        'Derivative and first leg of currency
                        lobjFutCMS = CType(pobjScriptInfoHash(lintScriptCount), DerivativesOrderInfo).ContractInfo
                        ' The same contract object is used through two declared types: lobjFutCMS
                        ' (IScript) for MarketId, Id and ScriptDetail, and lobjContract
                        ' (ContractBase) for the remaining contract fields.
                        lobjContract = lobjFutCMS
                        ' The identifier suffix is chosen from the contract Id. Ids strictly
                        ' between 50000000 and 70000000 get "2", Ids above 70000000 get "4", and
                        ' every other Id, including exactly 50000000 and exactly 70000000, gets
                        ' the contract's MarketId. For example, Id 60000000 on exchange 1 gives
                        ' "60000000^1^2". Id 123456 with MarketId 3 on exchange 1 gives
                        ' "123456^1^3".
                        lstrUniqueIdentifier = ""
                        If (lobjContract.Id > 50000000) AndAlso (lobjContract.Id < 70000000) Then
                            lstrUniqueIdentifier = "2"
                        ElseIf lobjContract.Id > 70000000 Then
                            lstrUniqueIdentifier = "4"
                        Else
                            lstrUniqueIdentifier = lobjContract.MarketId.ToString
                        End If
                        ' The format is Id^ExchangeId^suffix. Every leg filled in this path
                        ' receives this same string. It is also the key given to
                        ' SendOpenMsgForNewRecord, mobjTokenList and
                        ' GetCurrentlySelectedScriptPrice, so a change to the format changes all
                        ' three lookups.
                        lstrUniqueIdentifier = lobjContract.Id.ToString & "^" & lobjContract.ExchangeId.ToString & "^" & lstrUniqueIdentifier

                        ' CapacityGroup latches to the group of the first contract that arrives
                        ' while it is blank or whitespace. The check a few lines down then
                        ' compares later contracts against it. The call that sets it always passes
                        ' that check, because the value was just copied from the same contract.
                        If String.IsNullOrWhiteSpace(CapacityGroup) Then
                            CapacityGroup = lobjContract.Group
                        End If
                        ' MarketID is taken from the first contract seen while it is 0 and is not
                        ' overwritten afterwards. The equity path latches it the same way from the
                        ' security.
                        If MarketID = 0 Then
                            MarketID = lobjContract.MarketId
                        End If

                        ' When the contract's MarketId is below MKT_DERIVATIVE_VALUE, nothing
                        ' inside this block runs. No leg is filled, TotalNoLeg stays 0, and the
                        ' method falls through to the Pro/Client step.
                        If lobjFutCMS.MarketId >= Constants.General.MKT_DERIVATIVE_VALUE Then
                            ' A contract whose Group differs from the latched CapacityGroup is
                            ' refused. This exit happens before SuspendLayout below, so no layout
                            ' suspension is left open.
                            If CapacityGroup <> lobjContract.Group Then
                                MyMessage.Show("Only Same Capacity Group Contracts are allowed.", gstrMyTitle, Text, CustomDialogIcons.Information)
                                Exit Sub
                            End If
                            ' This SuspendLayout is closed by the ResumeLayout at the end of this
                            ' block. The smaller Suspend/Resume pairs inside nest within it.
                            ' WinForms counts nested suspensions, so every early exit after this
                            ' point must call ResumeLayout first, as the exchange check in the
                            ' Else branch does.
                            Me.SuspendLayout()
                            intControlIndex = 4
                            ' Contracts with Id above 50000000 build a fixed two-leg order from
                            ' one contract. Leg 0 takes Token2 and DisplayExpiryDate2 with
                            ' BoardLotQuantity. Leg 1 takes Token and DisplayExpiryDate with
                            ' BoardLotQuantity2. Legs 2 and 3 are hidden.
                            If lobjFutCMS.Id > 50000000 Then
                                ' The flag is set before SelectedIndex changes so that any call
                                ' into this method during that change returns at the guard.
                                ' cboLegType is then fixed at index 1 and disabled, so the user
                                ' cannot pick a different number of legs for this contract.
                                mblnIsLegRefresh_MultiLeg = True
                                cboLegType.SelectedIndex = 1
                                cboLegType.Enabled = False
                                DisableQty()
                                DisableRate()
                                ' Leg 0 is taken by position from pnlBase and cast. If the child
                                ' at index 4 is not a MultiLegOrderEntryControl, CType throws and
                                ' the Catch reports it.
                                lobjMultiLegOrderEntryControl = CType(Me.pnlBase.Controls(intControlIndex), MultiLegOrderEntryControl)
                                lobjMultiLegOrderEntryControl.ScriptDetail = lobjFutCMS
                                lobjMultiLegOrderEntryControl.IsAddFromMW = True
                                ' The exchange combo shows the contract's exchange, not the first
                                ' element's OrderInfo.ExchangeID. The text comes from
                                ' gobjUtilityEMS.GetExchangeString.
                                Me.cboExchange.Text = gobjUtilityEMS.GetExchangeString(lobjContract.ExchangeId)
                                ' On leg 0 the generic txtScriptID/txtscripCode pair is brought to
                                ' the front and every derivative and currency pair is sent back.
                                ' In this path the values are written through ScripId and
                                ' ScripCode, not through the exchange-specific properties used
                                ' elsewhere.
                                lobjMultiLegOrderEntryControl.txtScriptID.BringToFront()
                                lobjMultiLegOrderEntryControl.txtscripCode.BringToFront()
                                lobjMultiLegOrderEntryControl.txtDerScripcode.SendToBack()
                                lobjMultiLegOrderEntryControl.txtDerScripID.SendToBack()
                                lobjMultiLegOrderEntryControl.txtZALVITRODerScripCode.SendToBack()
                                lobjMultiLegOrderEntryControl.txtZALVITRODerScripId.SendToBack()
                                lobjMultiLegOrderEntryControl.txtZALVITROCurrScripCode.SendToBack()
                                lobjMultiLegOrderEntryControl.txtZALVITROCurrScripID.SendToBack()

                                ' CInt throws OverflowException if the contract Id is outside the
                                ' Integer range. The Catch turns that into a message, with the
                                ' legs left partly filled.
                                lobjMultiLegOrderEntryControl.Token = CInt(lobjContract.Id)
                                ' Leg 0 takes ScripId from Symbol1 and ScripCode from Token2. Leg
                                ' 1 uses Token, and the other paths use Name and Token, so the two
                                ' legs of this layout can show different codes for the same
                                ' contract.
                                lobjMultiLegOrderEntryControl.ScripId = lobjContract.Symbol1
                                lobjMultiLegOrderEntryControl.ScripCode = CStr(lobjContract.Token2)
                                lobjMultiLegOrderEntryControl.UniqueIdentifier = lstrUniqueIdentifier
                                lobjMultiLegOrderEntryControl.Dock = DockStyle.Bottom
                                lobjMultiLegOrderEntryControl.ExpiryDate = lobjContract.DisplayExpiryDate2
                                ' Market is assigned only while changeMarket is False, and the
                                ' flag is set back to True right after. The same bracket is used
                                ' for every leg, and any new Market assignment should stay inside
                                ' such a bracket.
                                lobjMultiLegOrderEntryControl.changeMarket = False
                                ' IIf evaluates both of its branches, so GetMarketString is called
                                ' twice per assignment. Combined with the outer If, the mapping
                                ' is: MarketId 200 gives the MKT_DERIVATIVE_VALUE string, MarketId
                                ' 400 gives the MKT_CURRENCY_VALUE string, and any other id gives
                                ' its own string. For example, 400 takes the Else branch, where
                                ' IIf's condition is True.
                                If lobjContract.MarketId = 200 Then
                                    lobjMultiLegOrderEntryControl.Market = IIf(lobjContract.MarketId = 200, gobjUtilityEMS.GetMarketString(Constants.General.MKT_DERIVATIVE_VALUE), gobjUtilityEMS.GetMarketString(CStr(lobjContract.MarketId)))
                                Else
                                    lobjMultiLegOrderEntryControl.Market = IIf(lobjContract.MarketId = 400, gobjUtilityEMS.GetMarketString(Constants.General.MKT_CURRENCY_VALUE), gobjUtilityEMS.GetMarketString(CStr(lobjContract.MarketId)))
                                End If
                                lobjMultiLegOrderEntryControl.changeMarket = True
                                ' Both legs come from one contract, so the market combo and every
                                ' scrip code/ID box on leg 0 are disabled. This keeps the user
                                ' from swapping the instrument after it has been filled.
                                lobjMultiLegOrderEntryControl.cboMkt.Enabled = False
                                lobjMultiLegOrderEntryControl.txtScriptID.Enabled = False
                                lobjMultiLegOrderEntryControl.txtscripCode.Enabled = False
                                lobjMultiLegOrderEntryControl.txtBSEEQScripId.Enabled = False
                                lobjMultiLegOrderEntryControl.txtBSEEQScripCode.Enabled = False
                                lobjMultiLegOrderEntryControl.txtZALVITRODerScripId.Enabled = False
                                lobjMultiLegOrderEntryControl.txtZALVITRODerScripCode.Enabled = False
                                lobjMultiLegOrderEntryControl.txtDerScripcode.Enabled = False
                                lobjMultiLegOrderEntryControl.txtDerScripID.Enabled = False
                                lobjMultiLegOrderEntryControl.txtZALVITROCurrScripID.Enabled = False
                                lobjMultiLegOrderEntryControl.txtZALVITROCurrScripCode.Enabled = False


                                ' This is the first leg, so the height becomes 114 + 30 = 144 and
                                ' TotalNoLeg becomes 1. The parity test below therefore sees 1.
                                Me.SuspendLayout()
                                Me.Height = Me.Height + 30
                                TotalNoLeg = TotalNoLeg + 1
                                Me.ResumeLayout()
                                ' With buysellindicator 0, leg 0 sees TotalNoLeg 1 (odd) and gets
                                ' BUY. With 1 it is forced to BUY, and with 2 to SELL. With any
                                ' other value BuySell keeps whatever the control already had.
                                If buysellindicator = 0 Then
                                    If TotalNoLeg Mod 2 = 0 Then
                                        lobjMultiLegOrderEntryControl.BuySell = Constants.General.SELL
                                    Else
                                        lobjMultiLegOrderEntryControl.BuySell = Constants.General.BUY
                                    End If
                                ElseIf buysellindicator = 1 Then
                                    lobjMultiLegOrderEntryControl.BuySell = Constants.General.BUY
                                ElseIf buysellindicator = 2 Then
                                    lobjMultiLegOrderEntryControl.BuySell = Constants.General.SELL
                                End If
                                ' With Mode "E", leg 0 takes Volume, Price and BackOfficeId from
                                ' mobjDerOrderInfo, and the side, back office id, leg type,
                                ' exchange and client/product combos are locked. cboProClient is
                                ' decided again a few lines down, after this branch.
                                If Mode = "E" Then
                                    lobjMultiLegOrderEntryControl.Qty = mobjDerOrderInfo.Volume
                                    lobjMultiLegOrderEntryControl.Rate = mobjDerOrderInfo.Price
                                    ctlbackofficeid.SetBackOfficeText = mobjDerOrderInfo.BackOfficeId
                                    lobjMultiLegOrderEntryControl.cbobuysell.Enabled = False
                                    ctlbackofficeid.Enabled = False
                                    cboLegType.Enabled = False
                                    cboExchange.Enabled = False
                                    cboProClient.Enabled = False
                                    cboClientType.Enabled = False
                                    cboProductType.Enabled = False
                                Else
                                    ' Outside Mode "E", quantity defaults to the contract's
                                    ' BoardLotQuantity and the back office id is blanked. The side
                                    ' and client combos are unlocked so the user can change them.
                                    lobjMultiLegOrderEntryControl.Qty = CStr(lobjContract.BoardLotQuantity)
                                    ctlbackofficeid.SetBackOfficeText = ""
                                    lobjMultiLegOrderEntryControl.cbobuysell.Enabled = True
                                    ctlbackofficeid.Enabled = True
                                    cboProClient.Enabled = True
                                    cboClientType.Enabled = True
                                    cboProductType.Enabled = True
                                End If
                                ' This runs after both Mode branches, so it has the final say on
                                ' cboProClient. It is disabled only for a normal-type user with no
                                ' sub-users, and is enabled in every other case, including Mode
                                ' "E", which disabled it just above.
                                If Not gobjUtilityLoginDetails.HasSubUsers AndAlso gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_NORMAL Then
                                    cboProClient.Enabled = False
                                Else
                                    cboProClient.Enabled = True
                                End If

                                ' UniqueIdentifier is assigned above, before this call.
                                ' SendOpenMsgForNewRecord and mobjTokenList therefore receive the
                                ' identifier just built for this contract.
                                SendOpenMsgForNewRecord(lobjMultiLegOrderEntryControl.UniqueIdentifier)
                                mobjTokenList.Add(lobjMultiLegOrderEntryControl.UniqueIdentifier)

                                'Derivative and last leg of currency
                                lobjMultiLegOrderEntryControl1 = CType(Me.pnlBase.Controls(intControlIndex - 1), MultiLegOrderEntryControl)
                                ' Leg 1 sits at pnlBase index 3. It is set up from the same
                                ' contract as leg 0, with the same ScriptDetail, identifier and
                                ' front/back layout of the scrip boxes.
                                lobjMultiLegOrderEntryControl1.ScriptDetail = lobjFutCMS
                                lobjMultiLegOrderEntryControl1.IsAddFromMW = True
                                lobjMultiLegOrderEntryControl1.txtScriptID.BringToFront()
                                lobjMultiLegOrderEntryControl1.txtscripCode.BringToFront()
                                lobjMultiLegOrderEntryControl1.txtDerScripcode.SendToBack()
                                lobjMultiLegOrderEntryControl1.txtDerScripID.SendToBack()
                                lobjMultiLegOrderEntryControl1.txtZALVITRODerScripCode.SendToBack()
                                lobjMultiLegOrderEntryControl1.txtZALVITRODerScripId.SendToBack()
                                lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripCode.SendToBack()
                                lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripID.SendToBack()

                                lobjMultiLegOrderEntryControl1.Token = CInt(lobjContract.Id)
                                lobjMultiLegOrderEntryControl1.ScripId = lobjContract.Symbol1
                                ' Leg 1 shows the contract's Token as ScripCode and its
                                ' DisplayExpiryDate below. Leg 0 showed Token2 and
                                ' DisplayExpiryDate2.
                                lobjMultiLegOrderEntryControl1.ScripCode = CStr(lobjContract.Token)
                                lobjMultiLegOrderEntryControl1.UniqueIdentifier = lstrUniqueIdentifier
                                lobjMultiLegOrderEntryControl1.Dock = DockStyle.Bottom
                                lobjMultiLegOrderEntryControl1.ExpiryDate = lobjContract.DisplayExpiryDate
                                ' The rate box of leg 1 is given focus so that typing after the
                                ' fill goes to the second leg's price.
                                lobjMultiLegOrderEntryControl1.txtrate.Focus()
                                lobjMultiLegOrderEntryControl1.changeMarket = False
                                If lobjContract.MarketId = 200 Then
                                    lobjMultiLegOrderEntryControl1.Market = IIf(lobjContract.MarketId = 200, gobjUtilityEMS.GetMarketString(Constants.General.MKT_DERIVATIVE_VALUE), gobjUtilityEMS.GetMarketString(CStr(lobjContract.MarketId)))
                                Else
                                    lobjMultiLegOrderEntryControl1.Market = IIf(lobjContract.MarketId = 400, gobjUtilityEMS.GetMarketString(Constants.General.MKT_CURRENCY_VALUE), gobjUtilityEMS.GetMarketString(CStr(lobjContract.MarketId)))
                                End If
                                lobjMultiLegOrderEntryControl1.changeMarket = True
                                lobjMultiLegOrderEntryControl1.cboMkt.Enabled = False
                                lobjMultiLegOrderEntryControl1.txtScriptID.Enabled = False
                                lobjMultiLegOrderEntryControl1.txtscripCode.Enabled = False
                                lobjMultiLegOrderEntryControl1.txtBSEEQScripId.Enabled = False
                                lobjMultiLegOrderEntryControl1.txtBSEEQScripCode.Enabled = False
                                lobjMultiLegOrderEntryControl1.txtZALVITRODerScripId.Enabled = False
                                lobjMultiLegOrderEntryControl1.txtZALVITRODerScripCode.Enabled = False
                                lobjMultiLegOrderEntryControl1.txtDerScripcode.Enabled = False
                                lobjMultiLegOrderEntryControl1.txtDerScripID.Enabled = False
                                lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripID.Enabled = False
                                lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripCode.Enabled = False

                                Me.SuspendLayout()
                                Me.Height = Me.Height + 30
                                TotalNoLeg = TotalNoLeg + 1
                                ' The border is switched to FixedSingle each time a leg is added.
                                ' Repeating it is harmless because it sets the same value.
                                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                                Me.ResumeLayout()
                                ' Leg 1 sees TotalNoLeg 2. With indicator 0 that gives SELL, so
                                ' the legs alternate BUY then SELL. With 1 or 2, leg 1 takes the
                                ' side opposite to leg 0 and copies leg 0's Qty and Rate. The Mode
                                ' branch that follows then overwrites Qty: from mobjDerOrderInfo
                                ' in Mode "E", or from BoardLotQuantity2 otherwise. Only the
                                ' copied Rate survives outside Mode "E".
                                If buysellindicator = 0 Then
                                    If TotalNoLeg Mod 2 = 0 Then
                                        lobjMultiLegOrderEntryControl1.BuySell = Constants.General.SELL
                                    Else
                                        lobjMultiLegOrderEntryControl1.BuySell = Constants.General.BUY
                                    End If
                                ElseIf buysellindicator = 1 Then
                                    lobjMultiLegOrderEntryControl1.BuySell = Constants.General.SELL
                                    lobjMultiLegOrderEntryControl1.Qty = lobjMultiLegOrderEntryControl.Qty
                                    lobjMultiLegOrderEntryControl1.Rate = lobjMultiLegOrderEntryControl.Rate
                                ElseIf buysellindicator = 2 Then
                                    lobjMultiLegOrderEntryControl1.BuySell = Constants.General.BUY
                                    lobjMultiLegOrderEntryControl1.Qty = lobjMultiLegOrderEntryControl.Qty
                                    lobjMultiLegOrderEntryControl1.Rate = lobjMultiLegOrderEntryControl.Rate
                                End If
                                ' In Mode "E" both legs receive the same Volume and Price from
                                ' mobjDerOrderInfo, and leg 1's side combo and the back office id
                                ' are locked.
                                If Mode = "E" Then
                                    lobjMultiLegOrderEntryControl.txtscripCode.Enabled = False
                                    lobjMultiLegOrderEntryControl.txtScriptID.Enabled = False
                                    lobjMultiLegOrderEntryControl1.txtscripCode.Enabled = False
                                    lobjMultiLegOrderEntryControl1.txtScriptID.Enabled = False
                                    lobjMultiLegOrderEntryControl.Qty = mobjDerOrderInfo.Volume
                                    lobjMultiLegOrderEntryControl.Rate = mobjDerOrderInfo.Price
                                    lobjMultiLegOrderEntryControl1.Qty = mobjDerOrderInfo.Volume
                                    lobjMultiLegOrderEntryControl1.Rate = mobjDerOrderInfo.Price
                                    ctlbackofficeid.SetBackOfficeText = mobjDerOrderInfo.BackOfficeId
                                    ctlbackofficeid.Enabled = False
                                    lobjMultiLegOrderEntryControl1.cbobuysell.Enabled = False
                                Else
                                    ' This repeats the enclosing Id test, so outside Mode "E" it
                                    ' always holds here. Leg 1's quantity becomes
                                    ' BoardLotQuantity2, its side is unlocked, and the back office
                                    ' id is cleared.
                                    If lobjFutCMS.Id > 50000000 Then
                                        lobjMultiLegOrderEntryControl1.Qty = CStr(lobjContract.BoardLotQuantity2)
                                        lobjMultiLegOrderEntryControl1.cbobuysell.Enabled = True
                                        ctlbackofficeid.Enabled = True
                                        ctlbackofficeid.SetBackOfficeText = ""
                                    End If
                                End If


                                ' Legs 2 and 3 (pnlBase indexes 2 and 1) are hidden because this
                                ' layout always has exactly two legs.
                                CType(Me.pnlBase.Controls(intControlIndex - 2), MultiLegOrderEntryControl).Visible = False
                                CType(Me.pnlBase.Controls(intControlIndex - 3), MultiLegOrderEntryControl).Visible = False
                                ' The code/ID boxes of both legs are disabled again after the Mode
                                ' branch, so neither leg can be retyped whichever branch ran.
                                lobjMultiLegOrderEntryControl1.txtscripCode.Enabled = False
                                lobjMultiLegOrderEntryControl.txtscripCode.Enabled = False
                                lobjMultiLegOrderEntryControl1.txtScriptID.Enabled = False
                                lobjMultiLegOrderEntryControl.txtScriptID.Enabled = False

                                'handling for qty rate change
                                AddHandler lobjMultiLegOrderEntryControl1.txtqty.TextChanged, AddressOf txtQty_DERTextChanged_InMultiLeg
                                AddHandler lobjMultiLegOrderEntryControl1.txtrate.TextChanged, AddressOf txtRate_DERTextChanged_InMultiLeg
                                AddHandler lobjMultiLegOrderEntryControl1.cbobuysell.SelectedIndexChanged, AddressOf cbobuysell_CURSelectedIndexChanged
                                AddHandler lobjMultiLegOrderEntryControl.cbobuysell.SelectedIndexChanged, AddressOf CmbLeg_DER_CM_SelectedIndexChanged

                            Else
                                'derivative only scrip
                                If ((CType(pobjScriptInfoHash(lintScriptCount), OrderEntry.OrderInfo).ExchangeID <> Constants.General.EX_ZALVITRO_VALUE)) Then
                                    MyMessage.Show("MultiLeg Order Only Allowed for ZALVITRO Exchange.", gstrMyTitle, Text, CustomDialogIcons.Information)
                                    ' ResumeLayout here balances the SuspendLayout at the top of
                                    ' the block. Exit Sub would otherwise leave layout suspended.
                                    Me.ResumeLayout()
                                    Exit Sub
                                End If
                                cboLegType.Enabled = True
                                ' When the leg type index is 2 or lower, including -1 for no
                                ' selection, it is forced to 2, which gives two legs. Indexes 3
                                ' and 4 are kept and add leg 2, or legs 2 and 3, below. The flag
                                ' is raised first for the same reason as in the fixed two-leg
                                ' path.
                                If cboLegType.SelectedIndex <= 2 Then        'enable to user to any combination of derivative legs as well as derivative and currency legs
                                    mblnIsLegRefresh_MultiLeg = True
                                    cboLegType.SelectedIndex = 2
                                End If


                                ' Leg 1's qty and rate boxes are wired to
                                ' txtQty_TextChanged_InMultiLeg and
                                ' txtRate_TextChanged_InMultiLeg, a different pair from the one
                                ' used in the fixed two-leg path.
                                AddHandler lobjMultiLegOrderEntryControl1.txtqty.TextChanged, AddressOf txtQty_TextChanged_InMultiLeg
                                AddHandler lobjMultiLegOrderEntryControl1.txtrate.TextChanged, AddressOf txtRate_TextChanged_InMultiLeg

                                ' EnableQtyRate is called here, where the fixed two-leg path calls
                                ' DisableQty and DisableRate instead.
                                EnableQtyRate()

                                ' Entry and tab order are set on all four legs from the first
                                ' element's OrderInfo, not from the contract. ZALVITRO derivative
                                ' enables the ZALVITRODer pair, ZALVITRO currency enables the
                                ' ZALVITROCurr pair, and anything else enables the generic
                                ' txtscripCode/txtScriptID pair.
                                If ((CType(pobjScriptInfoHash(lintScriptCount), OrderEntry.OrderInfo).ExchangeID = Constants.General.EX_ZALVITRO_VALUE) AndAlso (CType(pobjScriptInfoHash(lintScriptCount), OrderEntry.OrderInfo).MarketID = Constants.General.MKT_DERIVATIVE_VALUE)) Then
                                    lobjMultiLegOrderEntryControl.txtZALVITRODerScripCode.Enabled = True
                                    lobjMultiLegOrderEntryControl.txtZALVITRODerScripId.Enabled = True
                                    lobjMultiLegOrderEntryControl1.txtZALVITRODerScripCode.Enabled = True
                                    lobjMultiLegOrderEntryControl1.txtZALVITRODerScripId.Enabled = True
                                    lobjMultiLegOrderEntryControl2.txtZALVITRODerScripCode.Enabled = True
                                    lobjMultiLegOrderEntryControl2.txtZALVITRODerScripId.Enabled = True
                                    lobjMultiLegOrderEntryControl3.txtZALVITRODerScripCode.Enabled = True
                                    lobjMultiLegOrderEntryControl3.txtZALVITRODerScripId.Enabled = True

                                    ' Only the active pair is placed in the tab order on each leg,
                                    ' so Tab moves through the boxes the user can actually use for
                                    ' this market.
                                    lobjMultiLegOrderEntryControl.txtZALVITRODerScripCode.TabStop = True
                                    lobjMultiLegOrderEntryControl.txtZALVITRODerScripId.TabStop = True
                                    lobjMultiLegOrderEntryControl1.txtZALVITRODerScripCode.TabStop = True
                                    lobjMultiLegOrderEntryControl1.txtZALVITRODerScripId.TabStop = True
                                    lobjMultiLegOrderEntryControl2.txtZALVITRODerScripCode.TabStop = True
                                    lobjMultiLegOrderEntryControl2.txtZALVITRODerScripId.TabStop = True
                                    lobjMultiLegOrderEntryControl3.txtZALVITRODerScripCode.TabStop = True
                                    lobjMultiLegOrderEntryControl3.txtZALVITRODerScripId.TabStop = True

                                    ' Every other scrip box is removed from the tab order. Their
                                    ' Enabled state is not changed in this branch, so it keeps
                                    ' whatever an earlier fill left.
                                    lobjMultiLegOrderEntryControl.txtscripCode.TabStop = False
                                    lobjMultiLegOrderEntryControl.txtScriptID.TabStop = False
                                    lobjMultiLegOrderEntryControl.txtDerScripcode.TabStop = False
                                    lobjMultiLegOrderEntryControl.txtDerScripID.TabStop = False
                                    lobjMultiLegOrderEntryControl.txtBSEEQScripCode.TabStop = False
                                    lobjMultiLegOrderEntryControl.txtBSEEQScripId.TabStop = False
                                    lobjMultiLegOrderEntryControl.txtZALVITROCurrScripCode.TabStop = False
                                    lobjMultiLegOrderEntryControl.txtZALVITROCurrScripID.TabStop = False

                                    lobjMultiLegOrderEntryControl1.txtscripCode.TabStop = False
                                    lobjMultiLegOrderEntryControl1.txtScriptID.TabStop = False
                                    lobjMultiLegOrderEntryControl1.txtDerScripcode.TabStop = False
                                    lobjMultiLegOrderEntryControl1.txtDerScripID.TabStop = False
                                    lobjMultiLegOrderEntryControl1.txtBSEEQScripCode.TabStop = False
                                    lobjMultiLegOrderEntryControl1.txtBSEEQScripId.TabStop = False
                                    lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripCode.TabStop = False
                                    lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripID.TabStop = False

                                    lobjMultiLegOrderEntryControl2.txtscripCode.TabStop = False
                                    lobjMultiLegOrderEntryControl2.txtScriptID.TabStop = False
                                    lobjMultiLegOrderEntryControl2.txtDerScripcode.TabStop = False
                                    lobjMultiLegOrderEntryControl2.txtDerScripID.TabStop = False
                                    lobjMultiLegOrderEntryControl2.txtBSEEQScripCode.TabStop = False
                                    lobjMultiLegOrderEntryControl2.txtBSEEQScripId.TabStop = False
                                    lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripCode.TabStop = False
                                    lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripID.TabStop = False

                                    lobjMultiLegOrderEntryControl3.txtscripCode.TabStop = False
                                    lobjMultiLegOrderEntryControl3.txtScriptID.TabStop = False
                                    lobjMultiLegOrderEntryControl3.txtDerScripcode.TabStop = False
                                    lobjMultiLegOrderEntryControl3.txtDerScripID.TabStop = False
                                    lobjMultiLegOrderEntryControl3.txtBSEEQScripCode.TabStop = False
                                    lobjMultiLegOrderEntryControl3.txtBSEEQScripId.TabStop = False
                                    lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripCode.TabStop = False
                                    lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripID.TabStop = False

                                Else
                                    If ((CType(pobjScriptInfoHash(lintScriptCount), OrderEntry.OrderInfo).ExchangeID = Constants.General.EX_ZALVITRO_VALUE) AndAlso (CType(pobjScriptInfoHash(lintScriptCount), OrderEntry.OrderInfo).MarketID = Constants.General.MKT_CURRENCY_VALUE)) Then

                                        ' For ZALVITRO currency the ZALVITROCurr pair on every leg
                                        ' is enabled and added to the tab order, and the other
                                        ' pairs are taken out of it.
                                        lobjMultiLegOrderEntryControl.txtZALVITROCurrScripCode.Enabled = True
                                        lobjMultiLegOrderEntryControl.txtZALVITROCurrScripID.Enabled = True
                                        lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripCode.Enabled = True
                                        lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripID.Enabled = True
                                        lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripCode.Enabled = True
                                        lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripID.Enabled = True
                                        lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripCode.Enabled = True
                                        lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripID.Enabled = True


                                        lobjMultiLegOrderEntryControl.txtZALVITROCurrScripCode.TabStop = True
                                        lobjMultiLegOrderEntryControl.txtZALVITROCurrScripID.TabStop = True
                                        lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripCode.TabStop = True
                                        lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripID.TabStop = True
                                        lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripCode.TabStop = True
                                        lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripID.TabStop = True
                                        lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripCode.TabStop = True
                                        lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripID.TabStop = True

                                        lobjMultiLegOrderEntryControl.txtscripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl.txtScriptID.TabStop = False
                                        lobjMultiLegOrderEntryControl.txtDerScripcode.TabStop = False
                                        lobjMultiLegOrderEntryControl.txtDerScripID.TabStop = False
                                        lobjMultiLegOrderEntryControl.txtBSEEQScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl.txtBSEEQScripId.TabStop = False
                                        lobjMultiLegOrderEntryControl.txtZALVITRODerScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl.txtZALVITRODerScripId.TabStop = False

                                        lobjMultiLegOrderEntryControl1.txtscripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl1.txtScriptID.TabStop = False
                                        lobjMultiLegOrderEntryControl1.txtDerScripcode.TabStop = False
                                        lobjMultiLegOrderEntryControl1.txtDerScripID.TabStop = False
                                        lobjMultiLegOrderEntryControl1.txtBSEEQScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl1.txtBSEEQScripId.TabStop = False
                                        lobjMultiLegOrderEntryControl1.txtZALVITRODerScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl1.txtZALVITRODerScripId.TabStop = False

                                        lobjMultiLegOrderEntryControl2.txtscripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl2.txtScriptID.TabStop = False
                                        lobjMultiLegOrderEntryControl2.txtDerScripcode.TabStop = False
                                        lobjMultiLegOrderEntryControl2.txtDerScripID.TabStop = False
                                        lobjMultiLegOrderEntryControl2.txtBSEEQScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl2.txtBSEEQScripId.TabStop = False
                                        lobjMultiLegOrderEntryControl2.txtZALVITRODerScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl2.txtZALVITRODerScripId.TabStop = False

                                        lobjMultiLegOrderEntryControl3.txtscripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl3.txtScriptID.TabStop = False
                                        lobjMultiLegOrderEntryControl3.txtDerScripcode.TabStop = False
                                        lobjMultiLegOrderEntryControl3.txtDerScripID.TabStop = False
                                        lobjMultiLegOrderEntryControl3.txtBSEEQScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl3.txtBSEEQScripId.TabStop = False
                                        lobjMultiLegOrderEntryControl3.txtZALVITRODerScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl3.txtZALVITRODerScripId.TabStop = False

                                    Else
                                        ' In the fallback case, for example an EX_NSE_VALUE first
                                        ' element, the generic pair is enabled and in the tab
                                        ' order on all four legs, and every other pair is removed
                                        ' from the tab order.
                                        lobjMultiLegOrderEntryControl.txtscripCode.Enabled = True
                                        lobjMultiLegOrderEntryControl.txtScriptID.Enabled = True
                                        lobjMultiLegOrderEntryControl1.txtscripCode.Enabled = True
                                        lobjMultiLegOrderEntryControl1.txtScriptID.Enabled = True
                                        lobjMultiLegOrderEntryControl2.txtscripCode.Enabled = True
                                        lobjMultiLegOrderEntryControl2.txtScriptID.Enabled = True
                                        lobjMultiLegOrderEntryControl3.txtscripCode.Enabled = True
                                        lobjMultiLegOrderEntryControl3.txtScriptID.Enabled = True

                                        lobjMultiLegOrderEntryControl.txtscripCode.TabStop = True
                                        lobjMultiLegOrderEntryControl.txtScriptID.TabStop = True
                                        lobjMultiLegOrderEntryControl1.txtscripCode.TabStop = True
                                        lobjMultiLegOrderEntryControl1.txtScriptID.TabStop = True
                                        lobjMultiLegOrderEntryControl2.txtscripCode.TabStop = True
                                        lobjMultiLegOrderEntryControl2.txtScriptID.TabStop = True
                                        lobjMultiLegOrderEntryControl3.txtscripCode.TabStop = True
                                        lobjMultiLegOrderEntryControl3.txtScriptID.TabStop = True

                                        lobjMultiLegOrderEntryControl.txtZALVITROCurrScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl.txtZALVITROCurrScripID.TabStop = False
                                        lobjMultiLegOrderEntryControl.txtDerScripcode.TabStop = False
                                        lobjMultiLegOrderEntryControl.txtDerScripID.TabStop = False
                                        lobjMultiLegOrderEntryControl.txtBSEEQScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl.txtBSEEQScripId.TabStop = False
                                        lobjMultiLegOrderEntryControl.txtZALVITRODerScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl.txtZALVITRODerScripId.TabStop = False

                                        lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripID.TabStop = False
                                        lobjMultiLegOrderEntryControl1.txtDerScripcode.TabStop = False
                                        lobjMultiLegOrderEntryControl1.txtDerScripID.TabStop = False
                                        lobjMultiLegOrderEntryControl1.txtBSEEQScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl1.txtBSEEQScripId.TabStop = False
                                        lobjMultiLegOrderEntryControl1.txtZALVITRODerScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl1.txtZALVITRODerScripId.TabStop = False

                                        lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripID.TabStop = False
                                        lobjMultiLegOrderEntryControl2.txtDerScripcode.TabStop = False
                                        lobjMultiLegOrderEntryControl2.txtDerScripID.TabStop = False
                                        lobjMultiLegOrderEntryControl2.txtBSEEQScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl2.txtBSEEQScripId.TabStop = False
                                        lobjMultiLegOrderEntryControl2.txtZALVITRODerScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl2.txtZALVITRODerScripId.TabStop = False

                                        lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripID.TabStop = False
                                        lobjMultiLegOrderEntryControl3.txtDerScripcode.TabStop = False
                                        lobjMultiLegOrderEntryControl3.txtDerScripID.TabStop = False
                                        lobjMultiLegOrderEntryControl3.txtBSEEQScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl3.txtBSEEQScripId.TabStop = False
                                        lobjMultiLegOrderEntryControl3.txtZALVITRODerScripCode.TabStop = False
                                        lobjMultiLegOrderEntryControl3.txtZALVITRODerScripId.TabStop = False
                                    End If

                                End If

                                ' Leg 0 is fetched again from index 4. Its market combo is
                                ' enabled, unlike in the fixed two-leg path, so the user can
                                ' change the market of each leg afterwards.
                                lobjMultiLegOrderEntryControl = CType(Me.pnlBase.Controls(intControlIndex), MultiLegOrderEntryControl)
                                lobjMultiLegOrderEntryControl.cboMkt.Enabled = True
                                lobjMultiLegOrderEntryControl.ScriptDetail = lobjFutCMS
                                lobjMultiLegOrderEntryControl.IsAddFromMW = True
                                Me.cboExchange.Text = gobjUtilityEMS.GetExchangeString(lobjContract.ExchangeId)
                                lobjMultiLegOrderEntryControl.Token = CInt(lobjContract.Id)
                                ' Which pair comes to the front depends on the contract's
                                ' ExchangeId and MarketId: NSE derivative uses the Der pair,
                                ' ZALVITRO derivative the ZALVITRODer pair, ZALVITRO currency the
                                ' ZALVITROCurr pair, and anything else the generic pair.
                                If lobjContract.ExchangeId = Constants.General.EX_NSE_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                    lobjMultiLegOrderEntryControl.txtDerScripID.BringToFront()
                                    lobjMultiLegOrderEntryControl.txtDerScripcode.BringToFront()
                                    lobjMultiLegOrderEntryControl.txtScriptID.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtscripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtZALVITRODerScripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtZALVITRODerScripId.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtZALVITROCurrScripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtZALVITROCurrScripID.SendToBack()
                                ElseIf lobjContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                    lobjMultiLegOrderEntryControl.txtDerScripID.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtDerScripcode.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtScriptID.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtscripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtZALVITRODerScripCode.BringToFront()
                                    lobjMultiLegOrderEntryControl.txtZALVITRODerScripId.BringToFront()
                                    lobjMultiLegOrderEntryControl.txtZALVITROCurrScripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtZALVITROCurrScripID.SendToBack()
                                ElseIf lobjContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                    lobjMultiLegOrderEntryControl.txtDerScripID.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtDerScripcode.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtScriptID.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtscripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtZALVITRODerScripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtZALVITRODerScripId.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtZALVITROCurrScripCode.BringToFront()
                                    lobjMultiLegOrderEntryControl.txtZALVITROCurrScripID.BringToFront()
                                Else
                                    lobjMultiLegOrderEntryControl.txtScriptID.BringToFront()
                                    lobjMultiLegOrderEntryControl.txtscripCode.BringToFront()
                                    lobjMultiLegOrderEntryControl.txtDerScripcode.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtDerScripID.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtZALVITRODerScripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtZALVITRODerScripId.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtZALVITROCurrScripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl.txtZALVITROCurrScripID.SendToBack()
                                    ' PopulateSymbols(True, False, False) is called only when the
                                    ' generic pair is in front. The three exchange-specific cases
                                    ' skip it.
                                    lobjMultiLegOrderEntryControl.PopulateSymbols(True, False, False)
                                End If

                                lobjMultiLegOrderEntryControl.changeMarket = False
                                If lobjContract.MarketId = 200 Then
                                    lobjMultiLegOrderEntryControl.Market = IIf(lobjContract.MarketId = 200, gobjUtilityEMS.GetMarketString(Constants.General.MKT_DERIVATIVE_VALUE), gobjUtilityEMS.GetMarketString(CStr(lobjContract.MarketId)))
                                Else
                                    lobjMultiLegOrderEntryControl.Market = IIf(lobjContract.MarketId = 400, gobjUtilityEMS.GetMarketString(Constants.General.MKT_CURRENCY_VALUE), gobjUtilityEMS.GetMarketString(CStr(lobjContract.MarketId)))
                                End If

                                lobjMultiLegOrderEntryControl.changeMarket = True
                                ' Code and ID are written to the property that matches the pair
                                ' brought to front above, using the contract's Token and Name. The
                                ' two test chains must stay in step, or the value lands in a box
                                ' that is sent back.
                                If lobjContract.ExchangeId = Constants.General.EX_NSE_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                    lobjMultiLegOrderEntryControl.DerScripCode = CStr(lobjContract.Token)
                                    lobjMultiLegOrderEntryControl.DerScripId = lobjContract.Name
                                ElseIf lobjContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                    lobjMultiLegOrderEntryControl.ZALVITRODerScripCode = CStr(lobjContract.Token)
                                    lobjMultiLegOrderEntryControl.ZALVITRODerScripId = lobjContract.Name
                                ElseIf lobjContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                    lobjMultiLegOrderEntryControl.ZALVITROCurrScripCode = CStr(lobjContract.Token)
                                    lobjMultiLegOrderEntryControl.ZALVITROCurrScripId = lobjContract.Name
                                Else
                                    lobjMultiLegOrderEntryControl.ScripCode = CStr(lobjContract.Token)
                                    lobjMultiLegOrderEntryControl.ScripId = lobjContract.Name
                                End If

                                lobjMultiLegOrderEntryControl.UniqueIdentifier = lstrUniqueIdentifier
                                lobjMultiLegOrderEntryControl.Dock = DockStyle.Bottom
                                lobjMultiLegOrderEntryControl.ExpiryDate = lobjContract.DisplayExpiryDate
                                ' Quantity defaults to BoardLotQuantity in this path whatever Mode
                                ' is. mobjDerOrderInfo is not read here.
                                lobjMultiLegOrderEntryControl.Qty = CStr(lobjContract.BoardLotQuantity)

                                ' The height becomes 114 + 30 = 144 and TotalNoLeg becomes 1. Each
                                ' further leg below adds 30, giving 174, 204 and 234 for two,
                                ' three and four legs.
                                Me.SuspendLayout()
                                Me.Height = Me.Height + 30
                                TotalNoLeg = TotalNoLeg + 1
                                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                                Me.ResumeLayout()

                                ' Odd leg counts get BUY and ask GetCurrentlySelectedScriptPrice
                                ' for side argument 1. Even counts get SELL with argument 2. With
                                ' four legs this traces to BUY, SELL, BUY, SELL.
                                If TotalNoLeg Mod 2 = 0 Then
                                    lobjMultiLegOrderEntryControl.BuySell = Constants.General.SELL
                                    lobjMultiLegOrderEntryControl.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrUniqueIdentifier, 2)
                                Else
                                    lobjMultiLegOrderEntryControl.BuySell = Constants.General.BUY
                                    lobjMultiLegOrderEntryControl.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrUniqueIdentifier, 1)
                                End If

                                SendOpenMsgForNewRecord(lobjMultiLegOrderEntryControl.UniqueIdentifier)
                                mobjTokenList.Add(lobjMultiLegOrderEntryControl.UniqueIdentifier)
                                ' Leg 1 (pnlBase index 3) repeats leg 0's setup step by step. Any
                                ' change to how one leg is filled has to be made in each of these
                                ' copied blocks.
                                lobjMultiLegOrderEntryControl1 = CType(Me.pnlBase.Controls(intControlIndex - 1), MultiLegOrderEntryControl)
                                lobjMultiLegOrderEntryControl1.cboMkt.Enabled = True
                                lobjMultiLegOrderEntryControl1.ScriptDetail = lobjFutCMS
                                lobjMultiLegOrderEntryControl1.IsAddFromMW = True

                                Me.cboExchange.Text = gobjUtilityEMS.GetExchangeString(lobjContract.ExchangeId)
                                lobjMultiLegOrderEntryControl1.Token = CInt(lobjContract.Id)

                                If lobjContract.ExchangeId = Constants.General.EX_NSE_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                    lobjMultiLegOrderEntryControl1.txtDerScripID.BringToFront()
                                    lobjMultiLegOrderEntryControl1.txtDerScripcode.BringToFront()
                                    lobjMultiLegOrderEntryControl1.txtScriptID.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtscripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtZALVITRODerScripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtZALVITRODerScripId.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripID.SendToBack()
                                ElseIf lobjContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                    lobjMultiLegOrderEntryControl1.txtDerScripID.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtDerScripcode.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtScriptID.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtscripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtZALVITRODerScripCode.BringToFront()
                                    lobjMultiLegOrderEntryControl1.txtZALVITRODerScripId.BringToFront()
                                    lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripID.SendToBack()
                                ElseIf lobjContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                    lobjMultiLegOrderEntryControl1.txtDerScripID.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtDerScripcode.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtScriptID.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtscripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtZALVITRODerScripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtZALVITRODerScripId.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripCode.BringToFront()
                                    lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripID.BringToFront()
                                Else
                                    lobjMultiLegOrderEntryControl1.txtScriptID.BringToFront()
                                    lobjMultiLegOrderEntryControl1.txtscripCode.BringToFront()
                                    lobjMultiLegOrderEntryControl1.txtDerScripcode.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtDerScripID.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtZALVITRODerScripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtZALVITRODerScripId.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripCode.SendToBack()
                                    lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripID.SendToBack()
                                    lobjMultiLegOrderEntryControl1.PopulateSymbols(True, False, False)
                                End If

                                lobjMultiLegOrderEntryControl1.changeMarket = False

                                If lobjContract.MarketId = 200 Then
                                    lobjMultiLegOrderEntryControl1.Market = IIf(lobjContract.MarketId = 200, gobjUtilityEMS.GetMarketString(Constants.General.MKT_DERIVATIVE_VALUE), gobjUtilityEMS.GetMarketString(CStr(lobjContract.MarketId)))
                                Else
                                    lobjMultiLegOrderEntryControl1.Market = IIf(lobjContract.MarketId = 400, gobjUtilityEMS.GetMarketString(Constants.General.MKT_CURRENCY_VALUE), gobjUtilityEMS.GetMarketString(CStr(lobjContract.MarketId)))
                                End If

                                lobjMultiLegOrderEntryControl1.changeMarket = True
                                If lobjContract.ExchangeId = Constants.General.EX_NSE_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                    lobjMultiLegOrderEntryControl1.DerScripCode = CStr(lobjContract.Token)
                                    lobjMultiLegOrderEntryControl1.DerScripId = lobjContract.Name
                                ElseIf lobjContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                    lobjMultiLegOrderEntryControl1.ZALVITRODerScripCode = CStr(lobjContract.Token)
                                    lobjMultiLegOrderEntryControl1.ZALVITRODerScripId = lobjContract.Name
                                ElseIf lobjContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                    lobjMultiLegOrderEntryControl1.ZALVITROCurrScripCode = CStr(lobjContract.Token)
                                    lobjMultiLegOrderEntryControl1.ZALVITROCurrScripId = lobjContract.Name
                                Else
                                    lobjMultiLegOrderEntryControl1.ScripCode = CStr(lobjContract.Token)
                                    lobjMultiLegOrderEntryControl1.ScripId = lobjContract.Name
                                End If

                                lobjMultiLegOrderEntryControl1.UniqueIdentifier = lstrUniqueIdentifier
                                lobjMultiLegOrderEntryControl1.Dock = DockStyle.Bottom
                                lobjMultiLegOrderEntryControl1.ExpiryDate = lobjContract.DisplayExpiryDate
                                lobjMultiLegOrderEntryControl1.Qty = CStr(lobjContract.BoardLotQuantity)

                                Me.SuspendLayout()
                                Me.Height = Me.Height + 30
                                TotalNoLeg = TotalNoLeg + 1
                                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                                Me.ResumeLayout()

                                ' Leg 1 sees TotalNoLeg 2, so it is SELL and its rate is requested
                                ' with side argument 2.
                                If TotalNoLeg Mod 2 = 0 Then
                                    lobjMultiLegOrderEntryControl1.BuySell = Constants.General.SELL
                                    lobjMultiLegOrderEntryControl1.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrUniqueIdentifier, 2)
                                Else
                                    lobjMultiLegOrderEntryControl1.BuySell = Constants.General.BUY
                                    lobjMultiLegOrderEntryControl1.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrUniqueIdentifier, 1)
                                End If

                                SendOpenMsgForNewRecord(lobjMultiLegOrderEntryControl1.UniqueIdentifier)
                                mobjTokenList.Add(lobjMultiLegOrderEntryControl1.UniqueIdentifier)

                                ' Only the ZALVITRODer code and ID boxes of legs 2 and 3 are
                                ' cleared before they are hidden. Their other fields keep whatever
                                ' an earlier fill left in them.
                                CType(Me.pnlBase.Controls(intControlIndex - 2), MultiLegOrderEntryControl).txtZALVITRODerScripId.Text = ""
                                CType(Me.pnlBase.Controls(intControlIndex - 2), MultiLegOrderEntryControl).txtZALVITRODerScripCode.Text = ""

                                CType(Me.pnlBase.Controls(intControlIndex - 3), MultiLegOrderEntryControl).txtZALVITRODerScripId.Text = ""
                                CType(Me.pnlBase.Controls(intControlIndex - 3), MultiLegOrderEntryControl).txtZALVITRODerScripCode.Text = ""

                                CType(Me.pnlBase.Controls(intControlIndex - 2), MultiLegOrderEntryControl).Visible = False
                                CType(Me.pnlBase.Controls(intControlIndex - 3), MultiLegOrderEntryControl).Visible = False

                                ' Leg type index 3 or more shows leg 2 (pnlBase index 2), and only
                                ' index 4 also shows leg 3. For example, index 3 gives three legs,
                                ' a height of 204 and sides BUY, SELL, BUY.
                                If Me.cboLegType.SelectedIndex >= 3 Then
                                    CType(Me.pnlBase.Controls(intControlIndex - 2), MultiLegOrderEntryControl).Visible = True


                                    ' Leg 2 repeats the leg 0 setup on pnlBase index 2, from the
                                    ' same contract and identifier.
                                    lobjMultiLegOrderEntryControl2 = CType(Me.pnlBase.Controls(intControlIndex - 2), MultiLegOrderEntryControl)
                                    lobjMultiLegOrderEntryControl2.cboMkt.Enabled = True
                                    lobjMultiLegOrderEntryControl2.ScriptDetail = lobjFutCMS
                                    lobjMultiLegOrderEntryControl2.IsAddFromMW = True
                                    Me.cboExchange.Text = gobjUtilityEMS.GetExchangeString(lobjContract.ExchangeId)
                                    lobjMultiLegOrderEntryControl2.Token = CInt(lobjContract.Id)

                                    If lobjContract.ExchangeId = Constants.General.EX_NSE_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                        lobjMultiLegOrderEntryControl2.txtDerScripID.BringToFront()
                                        lobjMultiLegOrderEntryControl2.txtDerScripcode.BringToFront()
                                        lobjMultiLegOrderEntryControl2.txtScriptID.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtscripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtZALVITRODerScripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtZALVITRODerScripId.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripID.SendToBack()
                                    ElseIf lobjContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                        lobjMultiLegOrderEntryControl2.txtDerScripID.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtDerScripcode.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtScriptID.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtscripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtZALVITRODerScripCode.BringToFront()
                                        lobjMultiLegOrderEntryControl2.txtZALVITRODerScripId.BringToFront()
                                        lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripID.SendToBack()
                                    ElseIf lobjContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                        lobjMultiLegOrderEntryControl2.txtDerScripID.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtDerScripcode.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtScriptID.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtscripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtZALVITRODerScripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtZALVITRODerScripId.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripCode.BringToFront()
                                        lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripID.BringToFront()
                                    Else
                                        lobjMultiLegOrderEntryControl2.txtScriptID.BringToFront()
                                        lobjMultiLegOrderEntryControl2.txtscripCode.BringToFront()
                                        lobjMultiLegOrderEntryControl2.txtDerScripcode.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtDerScripID.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtZALVITRODerScripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtZALVITRODerScripId.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripID.SendToBack()
                                        lobjMultiLegOrderEntryControl2.PopulateSymbols(True, False, False)
                                    End If

                                    lobjMultiLegOrderEntryControl2.changeMarket = False
                                    If lobjContract.MarketId = 200 Then
                                        lobjMultiLegOrderEntryControl2.Market = IIf(lobjContract.MarketId = 200, gobjUtilityEMS.GetMarketString(Constants.General.MKT_DERIVATIVE_VALUE), gobjUtilityEMS.GetMarketString(CStr(lobjContract.MarketId)))
                                    Else
                                        lobjMultiLegOrderEntryControl2.Market = IIf(lobjContract.MarketId = 400, gobjUtilityEMS.GetMarketString(Constants.General.MKT_CURRENCY_VALUE), gobjUtilityEMS.GetMarketString(CStr(lobjContract.MarketId)))
                                    End If

                                    lobjMultiLegOrderEntryControl2.changeMarket = True
                                    If lobjContract.ExchangeId = Constants.General.EX_NSE_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                        lobjMultiLegOrderEntryControl2.DerScripCode = CStr(lobjContract.Token)
                                        lobjMultiLegOrderEntryControl2.DerScripId = lobjContract.Name
                                    ElseIf lobjContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                        lobjMultiLegOrderEntryControl2.ZALVITRODerScripCode = CStr(lobjContract.Token)
                                        lobjMultiLegOrderEntryControl2.ZALVITRODerScripId = lobjContract.Name
                                    ElseIf lobjContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                        lobjMultiLegOrderEntryControl2.ZALVITROCurrScripCode = CStr(lobjContract.Token)
                                        lobjMultiLegOrderEntryControl2.ZALVITROCurrScripId = lobjContract.Name
                                    Else
                                        lobjMultiLegOrderEntryControl2.ScripCode = CStr(lobjContract.Token)
                                        lobjMultiLegOrderEntryControl2.ScripId = lobjContract.Name
                                    End If

                                    lobjMultiLegOrderEntryControl2.UniqueIdentifier = lstrUniqueIdentifier
                                    lobjMultiLegOrderEntryControl2.Dock = DockStyle.Bottom
                                    lobjMultiLegOrderEntryControl2.ExpiryDate = lobjContract.DisplayExpiryDate
                                    lobjMultiLegOrderEntryControl2.Qty = CStr(lobjContract.BoardLotQuantity)

                                    Me.SuspendLayout()
                                    Me.Height = Me.Height + 30
                                    TotalNoLeg = TotalNoLeg + 1
                                    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                                    Me.ResumeLayout()

                                    ' Leg 2 sees TotalNoLeg 3 (odd), so it is BUY with price side
                                    ' argument 1.
                                    If TotalNoLeg Mod 2 = 0 Then
                                        lobjMultiLegOrderEntryControl2.BuySell = Constants.General.SELL
                                        lobjMultiLegOrderEntryControl2.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrUniqueIdentifier, 2)
                                    Else
                                        lobjMultiLegOrderEntryControl2.BuySell = Constants.General.BUY
                                        lobjMultiLegOrderEntryControl2.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrUniqueIdentifier, 1)
                                    End If

                                    SendOpenMsgForNewRecord(lobjMultiLegOrderEntryControl2.UniqueIdentifier)
                                    mobjTokenList.Add(lobjMultiLegOrderEntryControl2.UniqueIdentifier)

                                End If

                                If Me.cboLegType.SelectedIndex = 4 Then
                                    CType(Me.pnlBase.Controls(intControlIndex - 3), MultiLegOrderEntryControl).Visible = True


                                    ' Leg 3 repeats the setup on pnlBase index 1. This is the last
                                    ' leg the layout supports.
                                    lobjMultiLegOrderEntryControl3 = CType(Me.pnlBase.Controls(intControlIndex - 3), MultiLegOrderEntryControl)
                                    lobjMultiLegOrderEntryControl3.cboMkt.Enabled = True
                                    lobjMultiLegOrderEntryControl3.ScriptDetail = lobjFutCMS
                                    lobjMultiLegOrderEntryControl3.IsAddFromMW = True
                                    Me.cboExchange.Text = gobjUtilityEMS.GetExchangeString(lobjContract.ExchangeId)
                                    lobjMultiLegOrderEntryControl3.Token = CInt(lobjContract.Id)

                                    If lobjContract.ExchangeId = Constants.General.EX_NSE_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                        lobjMultiLegOrderEntryControl3.txtDerScripID.BringToFront()
                                        lobjMultiLegOrderEntryControl3.txtDerScripcode.BringToFront()
                                        lobjMultiLegOrderEntryControl3.txtScriptID.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtscripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtZALVITRODerScripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtZALVITRODerScripId.SendToBack()
                                    ElseIf lobjContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                        lobjMultiLegOrderEntryControl3.txtDerScripID.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtDerScripcode.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtScriptID.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtscripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtZALVITRODerScripCode.BringToFront()
                                        lobjMultiLegOrderEntryControl3.txtZALVITRODerScripId.BringToFront()
                                        lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripID.SendToBack()
                                    ElseIf lobjContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                        lobjMultiLegOrderEntryControl3.txtDerScripID.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtDerScripcode.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtScriptID.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtscripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtZALVITRODerScripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtZALVITRODerScripId.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripCode.BringToFront()
                                        lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripID.BringToFront()
                                    Else
                                        lobjMultiLegOrderEntryControl3.txtScriptID.BringToFront()
                                        lobjMultiLegOrderEntryControl3.txtscripCode.BringToFront()
                                        lobjMultiLegOrderEntryControl3.txtDerScripcode.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtDerScripID.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtZALVITRODerScripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtZALVITRODerScripId.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripCode.SendToBack()
                                        lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripID.SendToBack()
                                        lobjMultiLegOrderEntryControl3.PopulateSymbols(True, False, False)
                                    End If

                                    lobjMultiLegOrderEntryControl3.changeMarket = False
                                    If lobjContract.MarketId = 200 Then
                                        lobjMultiLegOrderEntryControl3.Market = IIf(lobjContract.MarketId = 200, gobjUtilityEMS.GetMarketString(Constants.General.MKT_DERIVATIVE_VALUE), gobjUtilityEMS.GetMarketString(CStr(lobjContract.MarketId)))
                                    Else
                                        lobjMultiLegOrderEntryControl3.Market = IIf(lobjContract.MarketId = 400, gobjUtilityEMS.GetMarketString(Constants.General.MKT_CURRENCY_VALUE), gobjUtilityEMS.GetMarketString(CStr(lobjContract.MarketId)))
                                    End If

                                    lobjMultiLegOrderEntryControl3.changeMarket = True
                                    If lobjContract.ExchangeId = Constants.General.EX_NSE_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                        lobjMultiLegOrderEntryControl3.DerScripCode = CStr(lobjContract.Token)
                                        lobjMultiLegOrderEntryControl3.DerScripId = lobjContract.Name
                                    ElseIf lobjContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                        lobjMultiLegOrderEntryControl3.ZALVITRODerScripCode = CStr(lobjContract.Token)
                                        lobjMultiLegOrderEntryControl3.ZALVITRODerScripId = lobjContract.Name
                                    ElseIf lobjContract.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lobjContract.MarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                        lobjMultiLegOrderEntryControl3.ZALVITROCurrScripCode = CStr(lobjContract.Token)
                                        lobjMultiLegOrderEntryControl3.ZALVITROCurrScripId = lobjContract.Name
                                    Else
                                        lobjMultiLegOrderEntryControl3.ScripCode = CStr(lobjContract.Token)
                                        lobjMultiLegOrderEntryControl3.ScripId = lobjContract.Name
                                    End If


                                    lobjMultiLegOrderEntryControl3.UniqueIdentifier = lstrUniqueIdentifier
                                    lobjMultiLegOrderEntryControl3.Dock = DockStyle.Bottom
                                    lobjMultiLegOrderEntryControl3.ExpiryDate = lobjContract.DisplayExpiryDate
                                    lobjMultiLegOrderEntryControl3.Qty = CStr(lobjContract.BoardLotQuantity)

                                    Me.SuspendLayout()
                                    Me.Height = Me.Height + 30
                                    TotalNoLeg = TotalNoLeg + 1
                                    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                                    Me.ResumeLayout()

                                    ' Leg 3 sees TotalNoLeg 4, so it is SELL with price side
                                    ' argument 2. The height is now 234.
                                    If TotalNoLeg Mod 2 = 0 Then
                                        lobjMultiLegOrderEntryControl3.BuySell = Constants.General.SELL
                                        lobjMultiLegOrderEntryControl3.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrUniqueIdentifier, 2)
                                    Else
                                        lobjMultiLegOrderEntryControl3.BuySell = Constants.General.BUY
                                        lobjMultiLegOrderEntryControl3.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrUniqueIdentifier, 1)
                                    End If

                                    SendOpenMsgForNewRecord(lobjMultiLegOrderEntryControl3.UniqueIdentifier)
                                    mobjTokenList.Add(lobjMultiLegOrderEntryControl3.UniqueIdentifier)

                                End If

                            End If
                            ' This closes the SuspendLayout opened at the top of the
                            ' derivative/currency block.
                            Me.ResumeLayout()
                        End If
                    Else

                        ' Because of the market whitelist above, reaching this Else means the
                        ' market is MKT_EQUITY_VALUE, so this test always holds here.
                        If CType(pobjScriptInfoHash(lintScriptCount), OrderEntry.OrderInfo).MarketID = Constants.General.MKT_EQUITY_VALUE Then

                            cboLegType.Enabled = True

                            ' The leg count comes from cboLegType, handled as in the derivative
                            ' path: 2 or below, or no selection, is forced to 2, and 3 or 4 are
                            ' kept.
                            If cboLegType.SelectedIndex <= 2 Then  'enable to user to any combination of derivative legs as well as derivative and currency legs
                                mblnIsLegRefresh_MultiLeg = True
                                cboLegType.SelectedIndex = 2
                            End If

                            ' Equity brings the ZALVITRO equity scrip boxes to the front on all four
                            ' legs and disables the ZALVITRO derivative and currency boxes. This is the
                            ' reverse of the derivative and currency path.
                            lobjMultiLegOrderEntryControl.txtBSEEQScripCode.BringToFront()
                            lobjMultiLegOrderEntryControl.txtBSEEQScripId.BringToFront()

                            lobjMultiLegOrderEntryControl1.txtBSEEQScripCode.BringToFront()
                            lobjMultiLegOrderEntryControl1.txtBSEEQScripId.BringToFront()

                            lobjMultiLegOrderEntryControl2.txtBSEEQScripCode.BringToFront()
                            lobjMultiLegOrderEntryControl2.txtBSEEQScripId.BringToFront()

                            lobjMultiLegOrderEntryControl3.txtBSEEQScripCode.BringToFront()
                            lobjMultiLegOrderEntryControl3.txtBSEEQScripId.BringToFront()

                            lobjMultiLegOrderEntryControl.txtZALVITRODerScripId.Enabled = False
                            lobjMultiLegOrderEntryControl.txtZALVITRODerScripCode.Enabled = False

                            lobjMultiLegOrderEntryControl1.txtZALVITRODerScripId.Enabled = False
                            lobjMultiLegOrderEntryControl1.txtZALVITRODerScripCode.Enabled = False

                            lobjMultiLegOrderEntryControl2.txtZALVITRODerScripId.Enabled = False
                            lobjMultiLegOrderEntryControl2.txtZALVITRODerScripCode.Enabled = False

                            lobjMultiLegOrderEntryControl3.txtZALVITRODerScripId.Enabled = False
                            lobjMultiLegOrderEntryControl3.txtZALVITRODerScripCode.Enabled = False

                            lobjMultiLegOrderEntryControl.txtZALVITROCurrScripID.Enabled = False
                            lobjMultiLegOrderEntryControl.txtZALVITROCurrScripCode.Enabled = False

                            lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripID.Enabled = False
                            lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripCode.Enabled = False

                            lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripID.Enabled = False
                            lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripCode.Enabled = False

                            lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripID.Enabled = False
                            lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripCode.Enabled = False

                            lobjMultiLegOrderEntryControl.txtZALVITROCurrScripID.SendToBack()
                            lobjMultiLegOrderEntryControl.txtZALVITROCurrScripCode.SendToBack()

                            lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripID.SendToBack()
                            lobjMultiLegOrderEntryControl1.txtZALVITROCurrScripCode.SendToBack()

                            lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripID.SendToBack()
                            lobjMultiLegOrderEntryControl2.txtZALVITROCurrScripCode.SendToBack()

                            lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripID.SendToBack()
                            lobjMultiLegOrderEntryControl3.txtZALVITROCurrScripCode.SendToBack()

                            ' In the equity path, leg 1's qty and rate boxes are wired to the
                            ' Curr-named handlers. Each call adds one more attachment.
                            AddHandler lobjMultiLegOrderEntryControl1.txtqty.TextChanged, AddressOf txtQty_CurrTextChanged_InMultiLeg
                            AddHandler lobjMultiLegOrderEntryControl1.txtrate.TextChanged, AddressOf txtRate_CurrTextChanged_InMultiLeg


                            ' The generic pair is disabled and the ZALVITRO equity pair enabled on
                            ' all four legs, so only the equity code and ID can be typed.
                            lobjMultiLegOrderEntryControl.txtscripCode.Enabled = False
                            lobjMultiLegOrderEntryControl.txtScriptID.Enabled = False
                            lobjMultiLegOrderEntryControl1.txtscripCode.Enabled = False
                            lobjMultiLegOrderEntryControl1.txtScriptID.Enabled = False

                            lobjMultiLegOrderEntryControl2.txtscripCode.Enabled = False
                            lobjMultiLegOrderEntryControl2.txtScriptID.Enabled = False
                            lobjMultiLegOrderEntryControl3.txtscripCode.Enabled = False
                            lobjMultiLegOrderEntryControl3.txtScriptID.Enabled = False

                            lobjMultiLegOrderEntryControl.txtBSEEQScripCode.Enabled = True
                            lobjMultiLegOrderEntryControl.txtBSEEQScripId.Enabled = True

                            lobjMultiLegOrderEntryControl1.txtBSEEQScripCode.Enabled = True
                            lobjMultiLegOrderEntryControl1.txtBSEEQScripId.Enabled = True

                            lobjMultiLegOrderEntryControl2.txtBSEEQScripCode.Enabled = True
                            lobjMultiLegOrderEntryControl2.txtBSEEQScripId.Enabled = True

                            lobjMultiLegOrderEntryControl3.txtBSEEQScripCode.Enabled = True
                            lobjMultiLegOrderEntryControl3.txtBSEEQScripId.Enabled = True

                            ' The first element must cast to CashOrderInfo. lobjSecurityCMS and
                            ' lobjSecurity then refer to the same security, through two declared
                            ' types.
                            lobjSecurityCMS = CType(pobjScriptInfoHash(lintScriptCount), OrderEntry.CashOrderInfo).SecurityInfo
                            lobjSecurity = lobjSecurityCMS

                            ' The equity identifier always ends in the security's MarketId, with
                            ' no Id-range rule. For example, Id 123 on exchange 1 with MarketId 3
                            ' gives "123^1^3".
                            lstrUniqueIdentiier_CM = lobjSecurity.Id.ToString & "^" & lobjSecurity.ExchangeId.ToString & "^" & lobjSecurity.MarketId.ToString

                            ' Only MarketID is latched in the equity path. CapacityGroup is
                            ' neither set nor checked for securities.
                            If MarketID = 0 Then
                                MarketID = lobjSecurity.MarketId
                            End If

                            lintCtrlIndex = 4

                            lobjMultiLegOrderEntryControl = CType(Me.pnlBase.Controls(lintCtrlIndex), MultiLegOrderEntryControl)
                            lobjMultiLegOrderEntryControl.cboMkt.Enabled = True
                            lobjMultiLegOrderEntryControl.ScriptDetail = lobjSecurityCMS
                            lobjMultiLegOrderEntryControl.IsAddFromMW = True

                            Me.cboExchange.Text = gobjUtilityEMS.GetExchangeString(lobjSecurity.ExchangeId)
                            ' Market is taken straight from the security's MarketId, without the
                            ' 200/400 mapping used for contracts, and is still set inside the
                            ' changeMarket bracket.
                            lobjMultiLegOrderEntryControl.changeMarket = False
                            lobjMultiLegOrderEntryControl.Market = gobjUtilityEMS.GetMarketString(CStr(lobjSecurity.MarketId))
                            lobjMultiLegOrderEntryControl.changeMarket = True
                            ' Equity legs fill only the ZALVITRO equity code and ID. The other scrip
                            ' box pairs are pushed back, and the ZALVITRO currency boxes were already
                            ' sent back above.
                            lobjMultiLegOrderEntryControl.BSEEQScripCode = CStr(lobjSecurity.Token)
                            lobjMultiLegOrderEntryControl.txtScriptID.SendToBack()
                            lobjMultiLegOrderEntryControl.txtscripCode.SendToBack()
                            lobjMultiLegOrderEntryControl.txtDerScripcode.SendToBack()
                            lobjMultiLegOrderEntryControl.txtDerScripID.SendToBack()
                            lobjMultiLegOrderEntryControl.txtZALVITRODerScripCode.SendToBack()
                            lobjMultiLegOrderEntryControl.txtZALVITRODerScripId.SendToBack()
                            ' The equity leg shows the security's Symbol as its ID, where contract
                            ' legs use Name or Symbol1.
                            lobjMultiLegOrderEntryControl.BSEEQScripId = lobjSecurityCMS.Symbol
                            lobjMultiLegOrderEntryControl.Token = CInt(lobjSecurity.Id)
                            lobjMultiLegOrderEntryControl.UniqueIdentifier = lstrUniqueIdentiier_CM
                            lobjMultiLegOrderEntryControl.Dock = DockStyle.Bottom

                            ' Equity legs have no expiry, so ExpiryDate is set to an empty string
                            ' instead of a contract expiry date.
                            lobjMultiLegOrderEntryControl.ExpiryDate = ""
                            lobjMultiLegOrderEntryControl.Qty = CStr(lobjSecurity.BoardLotQuantity)

                            ' Equity legs use their own height steps. The first adds 32, giving
                            ' 114 + 32 = 146, and TotalNoLeg becomes 1, so leg 0 is BUY.
                            Me.SuspendLayout()
                            Me.Height = Me.Height + 32
                            TotalNoLeg = TotalNoLeg + 1
                            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                            Me.ResumeLayout()

                            If TotalNoLeg Mod 2 = 0 Then
                                lobjMultiLegOrderEntryControl.BuySell = Constants.General.SELL
                                lobjMultiLegOrderEntryControl.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrUniqueIdentiier_CM, 2)
                            Else
                                lobjMultiLegOrderEntryControl.BuySell = Constants.General.BUY
                                lobjMultiLegOrderEntryControl.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrUniqueIdentiier_CM, 1)
                            End If

                            SendOpenMsgForNewRecord(lobjMultiLegOrderEntryControl.UniqueIdentifier)
                            mobjTokenList.Add(lobjMultiLegOrderEntryControl.UniqueIdentifier)


                            ' Only txtBSEEQScripId and txtDerScripcode of legs 2 and 3 are cleared
                            ' before they are hidden. The same clearing is repeated after leg 1 is
                            ' filled.
                            CType(Me.pnlBase.Controls(lintCtrlIndex - 2), MultiLegOrderEntryControl).txtBSEEQScripId.Text = ""
                            CType(Me.pnlBase.Controls(lintCtrlIndex - 2), MultiLegOrderEntryControl).txtDerScripcode.Text = ""

                            CType(Me.pnlBase.Controls(lintCtrlIndex - 3), MultiLegOrderEntryControl).txtBSEEQScripId.Text = ""
                            CType(Me.pnlBase.Controls(lintCtrlIndex - 3), MultiLegOrderEntryControl).txtDerScripcode.Text = ""

                            CType(Me.pnlBase.Controls(lintCtrlIndex - 2), MultiLegOrderEntryControl).Visible = False
                            CType(Me.pnlBase.Controls(lintCtrlIndex - 3), MultiLegOrderEntryControl).Visible = False
                            ' Leg 1 is made visible explicitly here. The derivative paths never
                            ' set its visibility.
                            CType(Me.pnlBase.Controls(lintCtrlIndex - 1), MultiLegOrderEntryControl).Visible = True

                            lobjMultiLegOrderEntryControl1 = CType(Me.pnlBase.Controls(lintCtrlIndex - 1), MultiLegOrderEntryControl)
                            lobjMultiLegOrderEntryControl1.cboMkt.Enabled = True
                            lobjMultiLegOrderEntryControl1.ScriptDetail = lobjSecurityCMS
                            lobjMultiLegOrderEntryControl1.IsAddFromMW = True
                            Me.cboExchange.Text = gobjUtilityEMS.GetExchangeString(lobjSecurity.ExchangeId)
                            lobjMultiLegOrderEntryControl1.changeMarket = False
                            lobjMultiLegOrderEntryControl1.Market = gobjUtilityEMS.GetMarketString(CStr(lobjSecurity.MarketId))
                            lobjMultiLegOrderEntryControl1.changeMarket = True
                            lobjMultiLegOrderEntryControl1.BSEEQScripCode = CStr(lobjSecurity.Token)
                            lobjMultiLegOrderEntryControl1.txtScriptID.SendToBack()
                            lobjMultiLegOrderEntryControl1.txtscripCode.SendToBack()
                            lobjMultiLegOrderEntryControl1.txtDerScripcode.SendToBack()
                            lobjMultiLegOrderEntryControl1.txtDerScripID.SendToBack()
                            lobjMultiLegOrderEntryControl1.txtZALVITRODerScripCode.SendToBack()
                            lobjMultiLegOrderEntryControl1.txtZALVITRODerScripId.SendToBack()
                            lobjMultiLegOrderEntryControl1.BSEEQScripId = lobjSecurityCMS.Symbol
                            lobjMultiLegOrderEntryControl1.Token = CInt(lobjSecurity.Id)
                            lobjMultiLegOrderEntryControl1.UniqueIdentifier = lstrUniqueIdentiier_CM
                            lobjMultiLegOrderEntryControl1.Dock = DockStyle.Bottom
                            lobjMultiLegOrderEntryControl1.ExpiryDate = ""
                            lobjMultiLegOrderEntryControl1.Qty = CStr(lobjSecurity.BoardLotQuantity)

                            ' TotalNoLeg is still 1 at this point, because its increment comes
                            ' after this test. So with two equity legs both leg 0 and leg 1 get
                            ' BUY and a price with side argument 1. Moving the increment above
                            ' this test would make leg 1 SELL.
                            If TotalNoLeg Mod 2 = 0 Then
                                lobjMultiLegOrderEntryControl1.BuySell = Constants.General.SELL
                                lobjMultiLegOrderEntryControl1.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrUniqueIdentiier_CM, 2)
                            Else
                                lobjMultiLegOrderEntryControl1.BuySell = Constants.General.BUY
                                lobjMultiLegOrderEntryControl1.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrUniqueIdentiier_CM, 1)
                            End If

                            SendOpenMsgForNewRecord(lobjMultiLegOrderEntryControl1.UniqueIdentifier)
                            mobjTokenList.Add(lobjMultiLegOrderEntryControl1.UniqueIdentifier)

                            ' Leg 1 adds 64, giving 146 + 64 = 210, and TotalNoLeg becomes 2.
                            Me.SuspendLayout()
                            Me.Height = Me.Height + 64
                            TotalNoLeg = TotalNoLeg + 1
                            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                            Me.ResumeLayout()


                            CType(Me.pnlBase.Controls(lintCtrlIndex - 2), MultiLegOrderEntryControl).txtBSEEQScripId.Text = ""
                            CType(Me.pnlBase.Controls(lintCtrlIndex - 2), MultiLegOrderEntryControl).txtDerScripcode.Text = ""

                            CType(Me.pnlBase.Controls(lintCtrlIndex - 3), MultiLegOrderEntryControl).txtBSEEQScripId.Text = ""
                            CType(Me.pnlBase.Controls(lintCtrlIndex - 3), MultiLegOrderEntryControl).txtDerScripcode.Text = ""


                            CType(Me.pnlBase.Controls(lintCtrlIndex - 2), MultiLegOrderEntryControl).Visible = False
                            CType(Me.pnlBase.Controls(lintCtrlIndex - 3), MultiLegOrderEntryControl).Visible = False

                            ' Leg type index 3 or more fills leg 2 from the same security. Leg 3
                            ' follows only for index 4.
                            If Me.cboLegType.SelectedIndex >= 3 Then
                                CType(Me.pnlBase.Controls(lintCtrlIndex - 2), MultiLegOrderEntryControl).Visible = True


                                lobjMultiLegOrderEntryControl2 = CType(Me.pnlBase.Controls(lintCtrlIndex - 2), MultiLegOrderEntryControl)
                                lobjMultiLegOrderEntryControl2.cboMkt.Enabled = True
                                lobjMultiLegOrderEntryControl2.ScriptDetail = lobjSecurityCMS
                                lobjMultiLegOrderEntryControl2.IsAddFromMW = True
                                Me.cboExchange.Text = gobjUtilityEMS.GetExchangeString(lobjSecurity.ExchangeId)
                                lobjMultiLegOrderEntryControl2.changeMarket = False
                                lobjMultiLegOrderEntryControl2.Market = gobjUtilityEMS.GetMarketString(CStr(lobjSecurity.MarketId))
                                lobjMultiLegOrderEntryControl2.changeMarket = True
                                lobjMultiLegOrderEntryControl2.BSEEQScripCode = CStr(lobjSecurity.Token)
                                lobjMultiLegOrderEntryControl2.txtScriptID.SendToBack()
                                lobjMultiLegOrderEntryControl2.txtscripCode.SendToBack()
                                lobjMultiLegOrderEntryControl2.txtDerScripcode.SendToBack()
                                lobjMultiLegOrderEntryControl2.txtDerScripID.SendToBack()
                                lobjMultiLegOrderEntryControl2.txtZALVITRODerScripCode.SendToBack()
                                lobjMultiLegOrderEntryControl2.txtZALVITRODerScripId.SendToBack()
                                lobjMultiLegOrderEntryControl2.BSEEQScripId = lobjSecurityCMS.Symbol
                                lobjMultiLegOrderEntryControl2.Token = CInt(lobjSecurity.Id)
                                lobjMultiLegOrderEntryControl2.UniqueIdentifier = lstrUniqueIdentiier_CM
                                lobjMultiLegOrderEntryControl2.Dock = DockStyle.Bottom
                                lobjMultiLegOrderEntryControl2.ExpiryDate = ""
                                lobjMultiLegOrderEntryControl2.Qty = CStr(lobjSecurity.BoardLotQuantity)

                                Me.SuspendLayout()
                                ' Leg 2 adds 90, giving 210 + 90 = 300. TotalNoLeg becomes 3, so
                                ' the parity test below gives BUY.
                                Me.Height = Me.Height + 90
                                TotalNoLeg = TotalNoLeg + 1
                                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                                Me.ResumeLayout()

                                If TotalNoLeg Mod 2 = 0 Then
                                    lobjMultiLegOrderEntryControl2.BuySell = Constants.General.SELL
                                    lobjMultiLegOrderEntryControl2.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrUniqueIdentiier_CM, 2)
                                Else
                                    lobjMultiLegOrderEntryControl2.BuySell = Constants.General.BUY
                                    lobjMultiLegOrderEntryControl2.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrUniqueIdentiier_CM, 1)
                                End If

                                SendOpenMsgForNewRecord(lobjMultiLegOrderEntryControl2.UniqueIdentifier)
                                mobjTokenList.Add(lobjMultiLegOrderEntryControl2.UniqueIdentifier)

                            End If


                            ' Only leg type index 4 fills leg 3 (pnlBase index 1) from the
                            ' security.
                            If Me.cboLegType.SelectedIndex = 4 Then
                                CType(Me.pnlBase.Controls(lintCtrlIndex - 3), MultiLegOrderEntryControl).Visible = True


                                lobjMultiLegOrderEntryControl3 = CType(Me.pnlBase.Controls(lintCtrlIndex - 3), MultiLegOrderEntryControl)
                                lobjMultiLegOrderEntryControl3.cboMkt.Enabled = True
                                lobjMultiLegOrderEntryControl3.ScriptDetail = lobjSecurityCMS
                                lobjMultiLegOrderEntryControl3.IsAddFromMW = True
                                Me.cboExchange.Text = gobjUtilityEMS.GetExchangeString(lobjSecurity.ExchangeId)
                                lobjMultiLegOrderEntryControl3.changeMarket = False
                                lobjMultiLegOrderEntryControl3.Market = gobjUtilityEMS.GetMarketString(CStr(lobjSecurity.MarketId))
                                lobjMultiLegOrderEntryControl3.changeMarket = True
                                lobjMultiLegOrderEntryControl3.BSEEQScripCode = CStr(lobjSecurity.Token)
                                lobjMultiLegOrderEntryControl3.txtScriptID.SendToBack()
                                lobjMultiLegOrderEntryControl3.txtscripCode.SendToBack()
                                lobjMultiLegOrderEntryControl3.txtDerScripcode.SendToBack()
                                lobjMultiLegOrderEntryControl3.txtDerScripID.SendToBack()
                                lobjMultiLegOrderEntryControl3.txtZALVITRODerScripCode.SendToBack()
                                lobjMultiLegOrderEntryControl3.txtZALVITRODerScripId.SendToBack()
                                lobjMultiLegOrderEntryControl3.BSEEQScripId = lobjSecurityCMS.Symbol
                                lobjMultiLegOrderEntryControl3.Token = CInt(lobjSecurity.Id)
                                lobjMultiLegOrderEntryControl3.UniqueIdentifier = lstrUniqueIdentiier_CM
                                lobjMultiLegOrderEntryControl3.Dock = DockStyle.Bottom
                                lobjMultiLegOrderEntryControl3.ExpiryDate = ""
                                lobjMultiLegOrderEntryControl3.Qty = CStr(lobjSecurity.BoardLotQuantity)

                                Me.SuspendLayout()
                                ' Leg 3 adds 120, giving 300 + 120 = 420 for four equity legs.
                                ' TotalNoLeg becomes 4, so leg 3 is SELL.
                                Me.Height = Me.Height + 120
                                TotalNoLeg = TotalNoLeg + 1
                                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                                Me.ResumeLayout()

                                If TotalNoLeg Mod 2 = 0 Then
                                    lobjMultiLegOrderEntryControl3.BuySell = Constants.General.SELL
                                    lobjMultiLegOrderEntryControl3.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrUniqueIdentiier_CM, 2)
                                Else
                                    lobjMultiLegOrderEntryControl3.BuySell = Constants.General.BUY
                                    lobjMultiLegOrderEntryControl3.Rate = gfrmMDIMain.GetCurrentlySelectedScriptPrice(lstrUniqueIdentiier_CM, 1)
                                End If

                                SendOpenMsgForNewRecord(lobjMultiLegOrderEntryControl3.UniqueIdentifier)
                                mobjTokenList.Add(lobjMultiLegOrderEntryControl3.UniqueIdentifier)

                            End If

                        End If

                    End If
                Else

                    ' This branch is reached only when MaxLeg is zero or negative. If
                    ' chkRetainControl is checked, it re-sends the open message for the legs
                    ' already on the panel instead of filling new ones.
                    If chkRetainControl.Checked Then

                        Dim lnIndex As Integer
                        ' The loop starts at index 1, so pnlBase child 0 is skipped. Every child
                        ' from 1 onward is cast to MultiLegOrderEntryControl, and a child of
                        ' another type throws into the Catch. With one child or fewer the loop
                        ' body never runs.
                        For lnIndex = 1 To pnlBase.Controls.Count - 1
                            If pnlBase.Controls.Count > lnIndex Then
                                lobjRetainedLegControl = CType(pnlBase.Controls(lnIndex), MultiLegOrderEntryControl)
                                ' Each retained leg's existing UniqueIdentifier is reused as it
                                ' is. Nothing is added to mobjTokenList here.
                                SendOpenMsgForNewRecord(lobjRetainedLegControl.UniqueIdentifier)
                            End If
                        Next
                    End If
                End If
            End If

            ' Reached after every path that ends without Exit Sub, including an empty list. The
            ' global setting then forces cboProClient to PRO whatever Mode is.
            If gblnDefaultSettingOfProClientIfApplicable Then cboProClient.Text = General.PRO
            ' Outside Mode "E", a PRO selection runs cboProClient_SelectedIndexChanged directly
            ' with Nothing for sender and e, so that handler must not rely on either argument.
            If Mode <> "E" Then
                If cboProClient.Text = General.PRO Then
                    cboProClient_SelectedIndexChanged(Nothing, Nothing)
                End If
            End If

        Catch ex As Exception
            ' Any exception, including a failed cast of a list element or a panel child, ends the
            ' fill at that point and shows only its message. Legs already written keep their
            ' values.
            MyMessage.Show(ex.Message, "", Text, CustomDialogIcons.Error)
        Finally
            ' Clearing the flag here covers normal completion, every Exit Sub and every exception,
            ' so the next call is never turned away by a flag left from this one.
            mblnIsLegRefresh_MultiLeg = False
        End Try


    End Sub


#End Region


End Class
