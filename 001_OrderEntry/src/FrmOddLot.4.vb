' Builds an odd-lot cash order from either the odd-lot entry fields or a grabbed row of the buy or
' sell depth list, checks it, and turns it into parallel name and value arrays for the server.
' SetValuesFromControlCash fills the shared mobjCashOrderInfo, and GetValuesCash reads only that
' object, so the order info must be filled before values are built. GetNamesCash and GetValuesCash
' use the same 45 slots, so slot i of the names labels slot i of the values. The query button
' sends both arrays as a buy to the odd-lot query servlet. Changing the odd-lot back office id
' reloads the participant codes offered for it.
Imports Constants

Partial Public Class FrmOddLot
    Inherits GUI.cmpForm

#Region "OddLot"

#Region "Functions For The Cash Location"
    ''' <summary>
    ''' Add and Arbitrage rebuild the whole order, Edit refreshes only quantity, disclosed quantity,
    ''' price and participant code, and any other mode changes nothing. With isGrab True,
    ''' pintRowIndex must be a row of the depth list chosen by IsGrabBuy, because its subitems are
    ''' read directly.
    ''' </summary>
    Private Sub SetValuesFromControlCash(Optional ByVal isGrab As Boolean = False, _
                                     Optional ByVal pintRowIndex As Integer = -1)
        If Mode = OrderEntry.BuySellCashControl.MODES.Add OrElse Mode = OrderEntry.BuySellCashControl.MODES.Arbitrage Then
            mobjCashOrderInfo.Mode = 1
            mobjCashOrderInfo.DisclosedVolume = CStr(0)
            If isGrab = True Then
                If IsGrabBuy = True Then
                    ' In the depth lists, subitem 0 holds the order number, 1 the price and 2 the
                    ' volume, so a grab takes all three from the exchange's existing order.
                    mobjCashOrderInfo.OrderNumber = ctlinheritedlistBuyDepth.Items(pintRowIndex).SubItems(0).Text
                    mobjCashOrderInfo.Price = ctlinheritedlistBuyDepth.Items(pintRowIndex).SubItems(1).Text
                    mobjCashOrderInfo.Volume = ctlinheritedlistBuyDepth.Items(pintRowIndex).SubItems(2).Text
                Else
                    mobjCashOrderInfo.OrderNumber = ctlinheritedlistSellDepth.Items(pintRowIndex).SubItems(0).Text
                    mobjCashOrderInfo.Price = ctlinheritedlistSellDepth.Items(pintRowIndex).SubItems(1).Text
                    mobjCashOrderInfo.Volume = ctlinheritedlistSellDepth.Items(pintRowIndex).SubItems(2).Text
                End If
                ' A grab is marked with the grab book type, which GetValuesCash later uses to
                ' decide whether to send the grabbed order number.
                mobjCashOrderInfo.BookType = Constants.General.ORDER_TYPE_ODDLOTGrab_VALUE
                mobjCashOrderInfo.InstitutionalClient = cboClientTypeGrab.Text
                ' When the control's sub-user detail matches the typed text, a sub-user was picked
                ' and its own back office id is used; otherwise the typed text itself is taken as
                ' the id.
                If ctlBackOfficeIdGrab.SubUserDetail = ctlBackOfficeIdGrab.MyTextData Then
                    mobjCashOrderInfo.BackOfficeId = ctlBackOfficeIdGrab.SubUserBackOfficeId
                    mobjCashOrderInfo.ParticipantCode = cboCPCodeGrab.Text.Trim()
                Else
                    mobjCashOrderInfo.BackOfficeId = ctlBackOfficeIdGrab.MyTextData
                    mobjCashOrderInfo.ParticipantCode = cboCPCodeGrab.Text.Trim()
                End If
            Else
                ' A fresh odd-lot order has no exchange order number yet; only a grab carries one.
                mobjCashOrderInfo.OrderNumber = ""
                mobjCashOrderInfo.Price = txtOddlotPrice.Text.Trim()
                mobjCashOrderInfo.Volume = txtoddLotQty.Text.Trim()
                mobjCashOrderInfo.BookType = Constants.General.ORDER_TYPE_ODDLOT_VALUE
                If ctlBackOfficeIdoddlot.SubUserDetail = ctlBackOfficeIdoddlot.MyTextData Then
                    mobjCashOrderInfo.BackOfficeId = ctlBackOfficeIdoddlot.SubUserBackOfficeId
                Else
                    mobjCashOrderInfo.BackOfficeId = ctlBackOfficeIdoddlot.MyTextData
                End If
                mobjCashOrderInfo.InstitutionalClient = cboClientTypeOddLot.Text
                mobjCashOrderInfo.ParticipantCode = cboCPCode.Text.Trim()
            End If
            ' The disclosed quantity is always the full volume, so nothing is hidden. For example,
            ' a volume of "37" gives a disclosed volume of "37".
            mobjCashOrderInfo.DisclosedVolume = mobjCashOrderInfo.Volume
            mobjCashOrderInfo.TriggerPrice = "0"

            ' The user id comes from the odd-lot back office control in both the grab and the
            ' entry case.
            mobjCashOrderInfo.UserId = ctlBackOfficeIdoddlot.SubSelectedUserID
            mobjCashOrderInfo.AdminUsId = gobjUtilityLoginDetails.UserId
            ' The order counts as the broker's own (pro) only when the pro setting is on and the
            ' odd-lot client type reads OWN.
            If PRO_CLIENT_INDICATOR AndAlso cboClientTypeOddLot.Text = Constants.General.OWN Then
                mobjCashOrderInfo.ProClientIndicator = True
            Else
                mobjCashOrderInfo.ProClientIndicator = False
            End If
            mobjCashOrderInfo.OrderRetentionStatus = General.EOTODY_VALUE
            mobjCashOrderInfo.Delivery = True
            mobjCashOrderInfo.VolumeRemaining = ""
            mobjCashOrderInfo.DisclosedVolumeRemaining = "0"
            mobjCashOrderInfo.BatchOrder = False
            mobjCashOrderInfo.BlockDeal = False
            mobjCashOrderInfo.Reason = ""
        Else
            ' In Edit only the typed fields can change; the disclosed quantity again follows the
            ' volume.
            If Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
                mobjCashOrderInfo.Volume = txtoddLotQty.Text.Trim()
                mobjCashOrderInfo.DisclosedVolume = mobjCashOrderInfo.Volume
                mobjCashOrderInfo.Price = txtOddlotPrice.Text.Trim()
                mobjCashOrderInfo.ParticipantCode = cboCPCode.Text.Trim()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns 45 slots (ReDim 44 gives indexes 0 to 44). Slots left unset stay Nothing and pair
    ''' with the matching slots of GetValuesCash. The OddLotPosition slot is labelled "OddLot", and
    ''' its value is "Y".
    ''' </summary>
    Public Function GetNamesCash() As String()
        Dim strNames() As String
        ReDim strNames(44)

        strNames(0) = OrderBean.f_Token
        strNames(1) = OrderBean.f_NseToken
        strNames(2) = OrderBean.f_ZalvitroToken
        strNames(3) = OrderBean.f_Destination
        strNames(4) = OrderBean.f_Market
        strNames(5) = OrderBean.f_Symbol
        strNames(6) = OrderBean.f_Series
        strNames(7) = OrderBean.f_Volume
        strNames(8) = OrderBean.f_Price
        strNames(9) = OrderBean.f_TriggerPrice
        strNames(10) = OrderBean.f_DisclosedVolume
        strNames(11) = UserBean.f_BackOfficeId
        strNames(12) = OrderBean.f_Field3
        strNames(13) = OrderBean.f_BuySellIndicator
        strNames(14) = OrderBean.f_AlphaChar
        strNames(15) = OrderBean.f_ActualApproverId
        strNames(16) = OrderBean.f_VolumeRemaining
        strNames(17) = OrderBean.f_DisclosedVolumeRemaining
        strNames(18) = OrderBean.f_AdminUsId
        strNames(21) = OrderBean.f_Status
        strNames(22) = OrderBean.f_ProClientIndicator
        strNames(23) = OrderBean.f_ParticipantType
        strNames(24) = OrderBean.f_IntuitionalClient
        strNames(25) = OrderBean.f_GoodTillDate
        strNames(31) = OrderBean.f_BookType
        strNames(35) = OrderBean.f_BlockDeal
        strNames(36) = OrderBean.f_Reason
        strNames(OddLotPosition) = "OddLot"

        ' An edit sends the transaction code, id, row state, source, user id and login id so the
        ' server can find the existing order. An add sends the IOC parameter in slot 26 and blank
        ' names in the rest. Slot 29 is named in both modes because a grab sends the grabbed order
        ' number there.
        If Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
            strNames(26) = ""
            strNames(27) = OrderBean.f_TransactionCode
            strNames(28) = OrderBean.f_Id
            strNames(29) = OrderBean.f_OrderNumber
            strNames(32) = OrderBean.f_RowState
            strNames(30) = OrderBean.f_Source
            strNames(19) = UserBean.f_Id
            strNames(20) = UserBean.f_LoginId
        Else
            strNames(26) = OrderConstants.PARAMORDERIOC
            strNames(27) = ""
            strNames(28) = ""
            strNames(29) = OrderBean.f_OrderNumber
            strNames(32) = ""
            strNames(30) = ""
            strNames(19) = ""
            strNames(20) = ""
        End If
        strNames(33) = OrderBean.f_Segment
        strNames(34) = OrderBean.f_Group
        strNames(37) = OrderBean.f_ApproverRemarks

        Return strNames
    End Function

    ''' <summary>
    ''' Fills values in the slots GetNamesCash names, reading only mobjCashOrderInfo. The side is
    ''' matched without regard to case, and a side that is neither buy nor sell leaves slot 13 as
    ''' Nothing.
    ''' </summary>
    Public Function GetValuesCash(ByVal mstrBuySellIndicator As String) As String()
        Dim strValues() As String
        ReDim strValues(44)

        strValues(OddLotPosition) = "Y"
        ' Slot 0 carries the security id, while slot 2 carries the exchange token.
        strValues(0) = CStr(mobjCashOrderInfo.SecurityInfo.Id)
        strValues(1) = "-1"
        strValues(2) = CStr(mobjCashOrderInfo.SecurityInfo.Token)
        strValues(3) = General.EX_ZALVITRO_VALUE
        strValues(4) = General.MKT_EQUITY_VALUE
        If mstrBuySellIndicator.ToUpper = General.BUY.ToUpper Then
            strValues(13) = General.BUY_VALUE
        ElseIf mstrBuySellIndicator.ToUpper = General.SELL.ToUpper Then
            strValues(13) = General.SELL_VALUE
        End If
        strValues(5) = mobjCashOrderInfo.SecurityInfo.Symbol
        strValues(6) = mobjCashOrderInfo.SecurityInfo.Series
        strValues(7) = mobjCashOrderInfo.Volume
        strValues(16) = mobjCashOrderInfo.VolumeRemaining
        strValues(10) = mobjCashOrderInfo.DisclosedVolume
        strValues(17) = mobjCashOrderInfo.DisclosedVolumeRemaining
        strValues(8) = mobjCashOrderInfo.Price
        strValues(9) = mobjCashOrderInfo.TriggerPrice
        strValues(11) = mobjCashOrderInfo.BackOfficeId
        strValues(23) = mobjCashOrderInfo.ParticipantCode
        If mobjCashOrderInfo.BlockDeal Then
            strValues(35) = General.YESNO_Y
        Else
            strValues(35) = General.YESNO_N
        End If
        ' Either the pro flag or an OWN client type (in any case) sends the order as the broker's
        ' own. That sets the back office id to "BROKER" and the participant type to 2; every other
        ' order gets type 1 with its real back office id.
        If mobjCashOrderInfo.ProClientIndicator OrElse (General.EX_ZALVITRO_VALUE = General.EX_ZALVITRO_VALUE _
            AndAlso mobjCashOrderInfo.InstitutionalClient.ToUpper = General.OWN.ToUpper()) Then

            strValues(11) = "BROKER"
            strValues(22) = CStr(2)
        Else
            strValues(22) = CStr(1)
        End If
        strValues(24) = mobjCashOrderInfo.InstitutionalClient
        strValues(23) = mobjCashOrderInfo.ParticipantCode

        ' The delivery flag was set True by SetValuesFromControlCash, so new orders send Y here.
        If mobjCashOrderInfo.Delivery Then
            strValues(12) = General.YESNO_Y
        Else
            strValues(12) = General.YESNO_N
        End If

        strValues(14) = mobjCashOrderInfo.AlphaChar
        strValues(15) = mobjCashOrderInfo.ActualApproverId
        strValues(18) = mobjCashOrderInfo.AdminUsId
        ' Only a batch order sends status 1; every other order leaves the status blank.
        If mobjCashOrderInfo.BatchOrder Then
            strValues(21) = CStr(1)
        Else
            strValues(21) = ""
        End If
        ' This compares two exchange constants. When they are equal, the retention id is 0;
        ' otherwise GetRetentionTypeId maps a known retention name to its id and passes any other
        ' text through trimmed.
        If General.EX_ZALVITRO_VALUE = General.EX_NSE_VALUE Then
            strValues(25) = CStr(0)
        Else
            strValues(25) = OrderEntry.CashOrderEntry.GetRetentionTypeId(mobjCashOrderInfo.OrderRetentionStatus.ToUpper())
        End If
        ' An edit sends no reason and sets the IOC flag only for the NSE comparison case. The
        ' identifying fields are copied from the order being modified.
        If Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
            strValues(36) = ""
            If General.EX_ZALVITRO_VALUE = General.EX_NSE_VALUE Then
                If mobjCashOrderInfo.ImmediateOrCancel Then
                    strValues(26) = CStr(1)
                Else
                    strValues(26) = CStr(0)
                End If
            Else
                strValues(26) = ""
            End If
            strValues(27) = mobjCashOrderInfo.TransactionCode
            strValues(28) = mobjCashOrderInfo.OrderId
            strValues(29) = mobjCashOrderInfo.OrderNumber
            strValues(30) = mobjCashOrderInfo.Source
            strValues(32) = mobjCashOrderInfo.RowState
            strValues(19) = mobjCashOrderInfo.UserId
            strValues(20) = mobjCashOrderInfo.LoginId
        Else
            ' The reason is ended with a '^' character for a new order.
            strValues(36) = mobjCashOrderInfo.Reason & Chr(94)
            If mobjCashOrderInfo.ImmediateOrCancel Then
                strValues(26) = CStr(1)
            Else
                strValues(26) = CStr(0)
            End If

            strValues(27) = ""
            strValues(28) = ""
            ' Only a grab sends an order number, that of the depth row it was taken from.
            If mobjCashOrderInfo.BookType = General.ORDER_TYPE_ODDLOTGrab_VALUE Then
                strValues(29) = mobjCashOrderInfo.OrderNumber
            Else
                strValues(29) = ""
            End If
            strValues(30) = ""
            strValues(32) = ""
            strValues(19) = ""
            strValues(20) = ""
        End If

        strValues(31) = mobjCashOrderInfo.BookType
        strValues(33) = mobjCashOrderInfo.SegmentValue
        ' SecurityInfo must be a ZALVITROSecurity here, or CType throws an InvalidCastException.
        strValues(34) = CType(mobjCashOrderInfo.SecurityInfo, Utilities.ZALVITROSecurity).Group
        strValues(37) = mobjCashOrderInfo.ExcelFlag
        Return strValues
    End Function

#End Region

    ''' <summary>
    ''' The OWN choice is offered only when the pro setting is on, and CLIENT is the default
    ''' everywhere. In the pro plus institutional case no text is preset, so the final checks below
    ''' select CLIENT when nothing is selected.
    ''' </summary>
    Private Sub FillClientTypes()
        If PRO_CLIENT_INDICATOR AndAlso mblnInstitutionalClient Then
            cboClientTypeOddLot.Items.Clear()
            cboClientTypeOddLot.Items.Add(General.OWN)
            cboClientTypeOddLot.Items.Add(General.CLIENT)

            cboClientTypeGrab.Items.Clear()
            cboClientTypeGrab.Items.Add(General.OWN)
            cboClientTypeGrab.Items.Add(General.CLIENT)
        ElseIf PRO_CLIENT_INDICATOR AndAlso Not mblnInstitutionalClient Then
            cboClientTypeOddLot.Items.Clear()
            cboClientTypeOddLot.Items.Add(General.OWN)
            cboClientTypeOddLot.Items.Add(General.CLIENT)
            cboClientTypeOddLot.Text = General.CLIENT

            cboClientTypeGrab.Items.Clear()
            cboClientTypeGrab.Items.Add(General.OWN)
            cboClientTypeGrab.Items.Add(General.CLIENT)
            cboClientTypeGrab.Text = General.CLIENT

        ElseIf Not PRO_CLIENT_INDICATOR AndAlso mblnInstitutionalClient Then
            cboClientTypeOddLot.Items.Clear()
            cboClientTypeOddLot.Items.Add(General.CLIENT)
            cboClientTypeOddLot.Text = General.CLIENT

            cboClientTypeGrab.Items.Clear()
            cboClientTypeGrab.Items.Add(General.CLIENT)
            cboClientTypeGrab.Text = General.CLIENT
        ElseIf Not PRO_CLIENT_INDICATOR AndAlso Not mblnInstitutionalClient Then
            cboClientTypeOddLot.Items.Clear()
            cboClientTypeOddLot.Items.Add(General.CLIENT)
            cboClientTypeOddLot.Text = General.CLIENT

            cboClientTypeGrab.Items.Clear()
            cboClientTypeGrab.Items.Add(General.CLIENT)
            cboClientTypeGrab.Text = General.CLIENT
        End If
        ' A combo left with no selection but with items falls back to CLIENT, so the client-type
        ' validation can pass without user input.
        If cboClientTypeOddLot.SelectedIndex = -1 AndAlso cboClientTypeOddLot.Items.Count > 0 Then
            cboClientTypeOddLot.Text = General.CLIENT
        End If
        If cboClientTypeGrab.SelectedIndex = -1 AndAlso cboClientTypeGrab.Items.Count > 0 Then
            cboClientTypeGrab.Text = General.CLIENT
        End If
    End Sub
    ''' <summary>
    ''' Checks run in screen order; the first failure shows a warning, moves focus to the offending
    ''' control and returns False. The self-order check reads mobjCashOrderInfo.BackOfficeId and
    ''' ProClientIndicator, not the controls, so it sees only what SetValuesFromControlCash last
    ''' stored.
    ''' </summary>
    Private Function ValidateControls() As Boolean
        If (cboBuySell.Text.Trim.Length = 0) Then
            MessageBox_Show(Me, "Please Select Buy Or Sell.", gstrMyTitle, "", MessageBoxIcon.Warning)
            cboBuySell.Focus()
            Return False
        End If
        If mobjCashOrderInfo.SecurityInfo Is Nothing Then
            MessageBox_Show(Me, "Please Select Scrip.", gstrMyTitle, "", MessageBoxIcon.Warning)
            txtSymbol.Focus()
            Return False
        End If
        If mobjCashOrderInfo.SecurityInfo Is Nothing Then
            MessageBox_Show(Me, "Please Select Scrip.", gstrMyTitle, "", MessageBoxIcon.Warning)
            txtSymbol.Focus()
            Return False
        End If
        If (txtoddLotQty.Text.Trim.Length = 0) Then
            MessageBox_Show(Me, "Please Enter Qty.", gstrMyTitle, "", MessageBoxIcon.Warning)
            txtoddLotQty.Focus()
            Return False
        End If
        ' IsNumeric accepts any text Visual Basic can convert to a number, so values such as
        ' decimals or signed numbers pass this check.
        If (Not IsNumeric(txtoddLotQty.Text)) Then
            MessageBox_Show(Me, "Please Enter valid Qty.", gstrMyTitle, "", MessageBoxIcon.Warning)
            txtoddLotQty.Focus()
            Return False
        End If
        If (txtOddlotPrice.Text.Trim.Length = 0) Then
            MessageBox_Show(Me, "Please Enter Rate.", gstrMyTitle, "", MessageBoxIcon.Warning)
            txtOddlotPrice.Focus()
            Return False
        End If
        If (Not IsNumeric(txtOddlotPrice.Text)) Then
            MessageBox_Show(Me, "Please Enter valid price.", gstrMyTitle, "", MessageBoxIcon.Warning)
            txtOddlotPrice.Focus()
            Return False
        End If
        If ctlBackOfficeIdoddlot.MyTextData.Trim().Length = 0 Then
            MessageBox_Show(Me, "Please enter a BackOfficeId", gstrMyTitle, "", MessageBoxIcon.Warning)
            ctlBackOfficeIdoddlot.Focus()
            Return False
        End If
        ' When self-entry is barred, a non-pro order whose back office id equals the logged-in
        ' user's login id (compared without regard to case or surrounding spaces) is refused.
        If gblnDisallowOrderEntryForSelfFOR_C_OR_T AndAlso gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper() = mobjCashOrderInfo.BackOfficeId.Trim.ToUpper AndAlso Not mobjCashOrderInfo.ProClientIndicator Then
            MessageBox_Show(Me, "Order entry for self not allowed.", gstrMyTitle, "", MessageBoxIcon.Warning)
            ctlBackOfficeIdoddlot.Focus()
            Return False
        End If
        If (cboClientTypeOddLot.Text.Trim.Length = 0) Then
            MessageBox_Show(Me, "Please Select Client Type.", gstrMyTitle, "", MessageBoxIcon.Warning)
            cboClientTypeOddLot.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' A grab takes its price and quantity from the depth row, so only the scrip, the grab back
    ''' office id and the self-order rule are checked.
    ''' </summary>
    Private Function ValidateControlsForGrab() As Boolean
        If mobjCashOrderInfo.SecurityInfo Is Nothing Then
            MessageBox_Show(Me, "Please Select Scrip.", gstrMyTitle, "", MessageBoxIcon.Warning)
            txtSymbol.Focus()
            Return False
        End If
        If ctlBackOfficeIdGrab.MyTextData.Trim().Length = 0 Then
            MessageBox_Show(Me, "Please enter a BackOfficeId", gstrMyTitle, "", MessageBoxIcon.Warning)
            ctlBackOfficeIdGrab.Focus()

            Return False
        End If
        If gblnDisallowOrderEntryForSelfFOR_C_OR_T AndAlso gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper() = mobjCashOrderInfo.BackOfficeId.Trim.ToUpper AndAlso Not mobjCashOrderInfo.ProClientIndicator Then
            MessageBox_Show(Me, "Order entry for self not allowed.", gstrMyTitle, "", MessageBoxIcon.Warning)
            ctlBackOfficeIdGrab.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' A hidden form ignores the click. The query always builds its values as a buy from the
    ''' current mobjCashOrderInfo, and the reply goes to mobjMessageQueryDelegate.
    ''' </summary>
    Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        If Not Me.Visible Then Return

        If cboScripCode.Text.Trim.Length > 0 AndAlso mobjCashOrderInfo.SecurityInfo IsNot Nothing Then
            GetDataFromServer("GetOddLotQuery", GetNamesCash(), GetValuesCash(General.BUY), False, mobjMessageQueryDelegate, False, "")
        Else
            MessageBox_Show(Me, "Please Select proper Scrip.", gstrMyTitle, "", MessageBoxIcon.Warning)
            cboScripCode.Focus()
            Return
        End If
    End Sub
    ''' <summary>
    ''' Nothing is reloaded unless dtCPCodes already exists. The internal CP code table replaces it
    ''' when that table is available.
    ''' </summary>
    Private Sub ctlBackOfficeIdoddlot_BackOfficeIdChanged() Handles ctlBackOfficeIdoddlot.BackOfficeIdChanged
        'Load the CP Codes for the newly selected BackOfficeID
        cboCPCode.DataSource = Nothing

        If dtCPCodes IsNot Nothing Then
            If gobjUtilityEMS.dtInternalCPCodes IsNot Nothing Then
                dtCPCodes = gobjUtilityEMS.dtInternalCPCodes
            End If

            If ctlBackOfficeIdoddlot.SubUserDetail <> "" And dtCPCodes IsNot Nothing Then
                ' Rows are kept when they match this exchange, the equity segment and the
                ' sub-user's back office id. The second select narrows these to the rows flagged
                ' as the default.
                Dim m_Row As DataRow() = dtCPCodes.Select("CPCodeEX = '" + General.EX_ZALVITRO_VALUE + "' And CPCodeMKT ='" + General.SGT_EQUITY_VALUE + "' And CPCodeMappedUser = '" & ctlBackOfficeIdoddlot.SubUserBackOfficeId & "'")
                Dim strDefaultCPCode As String = ""
                Dim dtFromClientCPCodes As DataTable
                Dim mRows() As DataRow = dtCPCodes.Select("CPCodeEX = '" + General.EX_ZALVITRO_VALUE + "' And CPCodeMKT ='" + General.SGT_EQUITY_VALUE + "' And CPCodeSetDefault='Y' And CPCodeMappedUser = '" & ctlBackOfficeIdoddlot.SubUserBackOfficeId & "'")
                ' Clone copies only the schema, so the default rows and the combo's rows go into
                ' new tables and dtCPCodes itself is left unchanged.
                dtFromClientCPCodes = dtCPCodes.Clone

                For Each mRowITem As DataRow In mRows
                    dtFromClientCPCodes.ImportRow(mRowITem)
                Next

                Dim dtCloned As DataTable = dtCPCodes.Clone

                ' A row holding only an empty first column comes first and acts as the blank
                ' choice. For example, mapped codes A and B with B flagged default show as blank,
                ' A and B, with B selected.
                dtCloned.Rows.Add("")

                For Each m_RowItem As DataRow In m_Row
                    dtCloned.ImportRow(m_RowItem)
                Next

                cboCPCode.DataSource = Nothing
                ' The combo is cleared and then bound again so the list reflects only the newly
                ' selected back office id.
                cboCPCode.DataSource = New BindingSource(dtCloned, Nothing)
                cboCPCode.DisplayMember = "CPCode"
                cboCPCode.ValueMember = "CPCode"

                ' When several rows are flagged as the default, the first one found wins.
                If dtFromClientCPCodes.Rows.Count > 0 Then
                    strDefaultCPCode = dtFromClientCPCodes.Rows(0).Item("CPCode")
                End If

                If Not strDefaultCPCode = "" Then
                    ' SelectedValue matches against the CPCode value member; an empty default
                    ' leaves the blank row selected.
                    cboCPCode.SelectedValue = strDefaultCPCode
                End If
            ElseIf ctlBackOfficeIdoddlot.SubUserDetail <> "" Then

                dtCPCodes.Rows.Add("")

                cboCPCode.DataSource = dtCPCodes

                If dtCPCodes IsNot Nothing Then
                    cboCPCode.DisplayMember = dtCPCodes.Columns("CPCode").ToString
                    cboCPCode.ValueMember = dtCPCodes.Columns("CPCodeMappedUser").ToString
                End If
            End If
        End If
    End Sub

#End Region

End Class
