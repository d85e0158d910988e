' Copies order-entry preferences from this settings form's controls into string arrays of 31
' slots, one array per exchange/segment key. ApplyDataFortheKey fills a whole array for a key held
' in mstrOrdSettingsMap, while each control event handler updates one slot of the working array
' mblstrOrdSettings as the user edits. Most handlers first put a default key from GetMktSegKey
' into slot 1 when it is blank. When DoModifyFlag is set they also mark slot 0 as "1", so slot 0
' flags an edited record and slot 1 names its key. Quantity and value handlers validate the text
' and clear the box on rejection, which raises TextChanged again with empty text.
Imports GUI.GUI
Imports SETTINGSLib


Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Writes the on-screen values into the 31-slot settings array for one exchange/segment key,
    ''' and creates that array if the key has none. It returns False for an empty key, or when an
    ''' exception is caught and logged, in which case the slots after the failing step keep their
    ''' old values.
    ''' </summary>
    Private Function ApplyDataFortheKey(ByVal lstrExchSegTransKey As String) As Boolean
        Try
            ' An empty key is rejected before DecodeKey runs, so no map entry is ever created
            ' under "".
            If lstrExchSegTransKey = "" Then
                Return False
            End If

            Dim exchcode As String = ""
            Dim mktsegcode As String = ""
            Dim transcode As String = ""
            ' DecodeKey fills the three ByRef strings; the exchange and segment codes later decide
            ' which slots are cleared and which global decimal counts are updated.
            DecodeKey(lstrExchSegTransKey, exchcode, mktsegcode, transcode) ' For decoding the  key

            Dim arrOrdSettings() As String = New String() {CStr(0)}
            Dim arrTemp() As String = New String() {CStr(0)}

            ' The map stores untyped values, so the entry is cast back to a string array; a key
            ' with no entry gives Nothing here and goes through the creation branch below.
            arrOrdSettings = CType(mstrOrdSettingsMap(lstrExchSegTransKey), String())

            'mobile end modification starts here
            If (arrOrdSettings Is Nothing) OrElse arrOrdSettings.Length = 1 Then
                If mstrOrdSettingsMap.ContainsKey(lstrExchSegTransKey) Then
                    ' The key exists but holds only a placeholder, so the fresh array overwrites
                    ' that entry instead of being added.
                    arrOrdSettings = New String() {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", _
                                                     " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", _
                                                      " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}
                    ' The array is stored before it is filled; arrays are reference types, so
                    ' every write below lands in the map entry itself.
                    mstrOrdSettingsMap(lstrExchSegTransKey) = arrOrdSettings
                    arrOrdSettings(0) = "1"
                Else
                    arrOrdSettings = New String() {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", _
                                                     " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", _
                                                      " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}
                    ' This branch runs only when the key is absent, so this check always passes;
                    ' Add would throw on a duplicate key.
                    If Not mstrOrdSettingsMap.ContainsKey(lstrExchSegTransKey) Then
                        mstrOrdSettingsMap.Add(lstrExchSegTransKey, arrOrdSettings)
                    End If

                End If
            End If
            'mobile end modification ends here
            arrOrdSettings(0) = "1"
            ' Slot 1 records the key inside the array, so the array still names its
            ' exchange/segment when read on its own.
            arrOrdSettings(1) = lstrExchSegTransKey
            arrOrdSettings(2) = txtMaxOrderQuantity.Text.Trim
            arrOrdSettings(3) = txtMinOrderQuantity.Text.Trim
            arrOrdSettings(4) = txtMaxOrderValue.Text.Trim
            arrOrdSettings(5) = txtPriceAlert.Text.Trim
            arrOrdSettings(6) = txtTrigPriceAlert.Text.Trim
            If chkShowOrderDetails.Checked = True Then
                arrOrdSettings(7) = "1"
            Else
                arrOrdSettings(7) = "0"
            End If
            If chkControlOnOrderEntry.Checked = True Then
                arrOrdSettings(8) = "1"
            Else
                arrOrdSettings(8) = "0"
            End If
            If chkPromptUserForTGroup.Checked = True Then
                arrOrdSettings(9) = "1"
            Else
                arrOrdSettings(9) = "0"
            End If
            If chkCustomOrdKeys.Checked = True Then
                arrOrdSettings(10) = "1"
            Else
                arrOrdSettings(10) = "0"
            End If

            ' The two order-key slots are kept only while custom keys are enabled; otherwise both
            ' are stored empty.
            If chkCustomOrdKeys.Checked = True Then
                arrOrdSettings(11) = txtOrdKey1.Text.Trim
            Else
                arrOrdSettings(11) = ""
            End If
            If chkCustomOrdKeys.Checked = True Then
                arrOrdSettings(12) = txtOrdKey2.Text.Trim
            Else
                arrOrdSettings(12) = ""
            End If

            ' If only the second key box has text, it moves into slot 11 and slot 12 is emptied.
            ' This runs whether or not custom keys are checked, and it tests the untrimmed text,
            ' so a key1 box holding only spaces does not trigger it.
            If txtOrdKey1.Text = "" And txtOrdKey2.Text <> "" Then
                arrOrdSettings(11) = txtOrdKey2.Text.Trim
                arrOrdSettings(12) = ""
            End If

            If chkFreshAlert.Checked = True Then
                arrOrdSettings(13) = "1"
            Else
                arrOrdSettings(13) = "0"
            End If
            If chkModAlert.Checked = True Then
                arrOrdSettings(14) = "1"
            Else
                arrOrdSettings(14) = "0"
            End If
            If chkCancelAlert.Checked = True Then
                arrOrdSettings(15) = "1"
            Else
                arrOrdSettings(15) = "0"
            End If
            If chkMarketAlert.Checked = True Then
                arrOrdSettings(16) = "1"
            Else
                arrOrdSettings(16) = "0"
            End If
            ' Slot 17 records where the default quantity comes from. Slot 18 is written only for
            ' the default-set option, so with the other two options it keeps its previous value,
            ' and if no option is checked slot 17 keeps its previous value too.
            If radMktWatch.Checked = True Then
                arrOrdSettings(17) = Constants.General.PickfromMktWatch
            ElseIf radDervMkt.Checked = True Then
                arrOrdSettings(17) = Constants.General.PickfromDervMktWatch
            ElseIf radMktQtyLots.Checked = True Then
                arrOrdSettings(17) = Constants.General.PickfromDefSet
                arrOrdSettings(18) = txtDefaultQty.Text.Trim
            End If
            ' The disclosed-quantity percentage is kept for every pair except NSE with the
            ' derivative segment, where it is stored empty.
            If (exchcode = Constants.General.EX_NSE_VALUE AndAlso mktsegcode = Constants.General.MKT_DERIVATIVE_VALUE) = False Then
                arrOrdSettings(19) = txtDQPercentage.Text.Trim
            Else
                arrOrdSettings(19) = ""
            End If
            arrOrdSettings(20) = txtFocusOnFrac.Text.Trim

            ' For the currency segment, or the all-segments value, on any exchange except MCX and
            ' NCDEX, the focus-on-fraction count also sets the global highlighted-decimal value.
            ' For example, "4" on a currency key sets gintHighlightedDecInMBPMW to 4.
            If ((mktsegcode = Constants.General.MKT_CURRENCY_VALUE) OrElse (mktsegcode = ALL_VALUE)) AndAlso (exchcode <> Constants.General.EX_MCX_VALUE AndAlso exchcode <> Constants.General.EX_NCDEX_VALUE) Then
                If String.IsNullOrEmpty(txtFocusOnFrac.Text.Trim) = False Then
                    ' CInt throws on non-numeric text; the catch below then returns False, so
                    ' slots 21 onward are not written for this call.
                    gintHighlightedDecInMBPMW = CInt(txtFocusOnFrac.Text.Trim)
                End If
            End If

            ' The commodities test does not look at the exchange, so an all-segments key can
            ' update both global decimal counts from the same text.
            If (mktsegcode = Constants.General.MKT_COMMODITIES_VALUE) OrElse (mktsegcode = ALL_VALUE) Then
                If String.IsNullOrEmpty(txtFocusOnFrac.Text.Trim) = False Then
                    gintBSECOMMDecInMBPMW = CInt(txtFocusOnFrac.Text.Trim)
                End If
            End If

            arrOrdSettings(21) = txtDefaultProtectionPrice.Text.Trim
            If RadAccountPrefix.Checked = True Then
                arrOrdSettings(22) = txtOrdAccPrefix.Text.Trim
            Else
                arrOrdSettings(22) = ""
            End If
            ' Slot 25 is written before slot 23, and slot 24 is not touched in this method.
            If RadDefClientId.Checked = True Then
                arrOrdSettings(25) = cboBackOfficeIdctl.MyTextData
            Else
                arrOrdSettings(25) = ""
            End If

            If chkRetainClient.Checked = True Then
                arrOrdSettings(23) = "1"
            Else
                arrOrdSettings(23) = "0"
            End If
            arrOrdSettings(26) = cboProcli.Text.Trim
            arrOrdSettings(27) = cboProductType.Text.Trim
            arrOrdSettings(28) = cboOrderType.Text.Trim
            arrOrdSettings(29) = cboOrdRetentionStatus.Text.Trim
            arrOrdSettings(30) = cboOrderEntryControls.Text.Trim
        Catch ex As System.Exception
            ' Only the stack trace is logged, not the exception message.
            Infrastructure.Logger.WriteLog(" FrmUserSettings : ApplyDataFortheKey " & ex.StackTrace)
            Return False
        End Try
        Return True
    End Function

    Private Sub txtMaxOrderQuantity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaxOrderQuantity.TextChanged
        ' Slot 1 blank, either empty or the single space left by a fresh array, means no key was
        ' chosen yet, so the default key from GetMktSegKey with empty codes is stored before any
        ' change is recorded.
        Dim lstrDefMktSegkey As String
        If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
            lstrDefMktSegkey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = lstrDefMktSegkey
        End If
        Dim lstrMaxValue As String = "99999999"
        Dim strMinValue As String = "-1"
        ' Non-numeric or empty text skips all checks and is still stored in slot 2 below, so
        ' clearing the box stores "".
        If IsNumeric(txtMaxOrderQuantity.Text) AndAlso txtMaxOrderQuantity.Text.Length > 0 Then
            ' Zero or negative is rejected first. Setting Text to "" raises this handler again,
            ' and that second pass stores "" in slot 2.
            If CLng(txtMaxOrderQuantity.Text) <= 0 Then
                MessageBox_Show(Me, "Max Order Quantity cannot be Zero (0)", gstrMyTitle, MessageBoxIcon.None)
                txtMaxOrderQuantity.Focus()
                txtMaxOrderQuantity.Text = ""
                Exit Sub
            End If
            ' The lower bound passed to ValidateVolume is the current min-quantity box when it is
            ' numeric, otherwise -1. For example, min 50 with max 20 makes ValidateVolume judge 20
            ' against bounds 50 to 99999999.
            If IsNumeric(txtMinOrderQuantity.Text) AndAlso txtMinOrderQuantity.Text.Trim.Length > 0 Then
                strMinValue = txtMinOrderQuantity.Text.Trim
            End If
            Dim strval As String = Utilities.UtilityValidateChar.ValidateVolume(txtMaxOrderQuantity.Text, CLng(lstrMaxValue), CLng(strMinValue), 0, False)
            ' ValidateVolume returns the literal "Success" when the text passes; any other string
            ' is shown to the user as the reason.
            If strval <> "Success" Then
                MessageBox_Show(Me, strval, gstrMyTitle, MessageBoxIcon.None)
                txtMaxOrderQuantity.Focus()
                txtMaxOrderQuantity.Text = ""
                Exit Sub
            End If
        End If

        ' Slot 0 marks the record as edited only while DoModifyFlag is set; unlike
        ' ApplyDataFortheKey, this handler never clears it.
        If DoModifyFlag = True Then
            mblstrOrdSettings(0) = "1"
        End If
        mblstrOrdSettings(2) = txtMaxOrderQuantity.Text.Trim
    End Sub

    Private Sub txtMinOrderQuantity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMinOrderQuantity.TextChanged
        Dim lstrDefMktSegkey As String
        Dim lstrMaxValue As String = "99999999"
        Dim strMinValue As String = "-1"
        If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
            lstrDefMktSegkey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = lstrDefMktSegkey
        End If

        ' A non-positive min quantity is cleared here. Slot 3 is written only in the Else branch,
        ' so it is updated by the second TextChanged that the clearing raises.
        If IsNumeric(txtMinOrderQuantity.Text) AndAlso CLng(txtMinOrderQuantity.Text) <= 0 Then
            MessageBox_Show(Me, "Min Order Quantity cannot be Zero (0)", gstrMyTitle, MessageBoxIcon.None)
            txtMinOrderQuantity.Focus()
            txtMinOrderQuantity.Text = ""
        Else
            If txtMinOrderQuantity.Text.Length > 0 Then
                ' Unlike the max-quantity handler, the bounds here are fixed at -1 to 99999999,
                ' and the cross-check with the max box follows separately.
                Dim strval As String = Utilities.UtilityValidateChar.ValidateVolume(txtMinOrderQuantity.Text, CLng(lstrMaxValue), CLng(strMinValue), 0, False)
                If strval <> "Success" Then
                    MessageBox_Show(Me, "Min Order Quantity " & strval.ToString, gstrMyTitle, MessageBoxIcon.None)
                    txtMinOrderQuantity.Focus()
                    txtMinOrderQuantity.Text = ""
                    Exit Sub
                End If
            End If

            If IsNumeric(txtMinOrderQuantity.Text) AndAlso IsNumeric(txtMaxOrderQuantity.Text) Then
                ' When both boxes are numeric and max is below min, the min box is the one
                ' cleared. For example, max 100 with min 150 empties the min box and leaves max
                ' untouched.
                If CLng(txtMaxOrderQuantity.Text) < CLng(txtMinOrderQuantity.Text) Then
                    MessageBox_Show(Me, "Max order Quantity should not be less than Minimum order quantity", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    txtMinOrderQuantity.Focus()
                    txtMinOrderQuantity.Text = ""
                    Exit Sub
                End If
            End If
            If DoModifyFlag = True Then
                mblstrOrdSettings(0) = "1"
            End If
            mblstrOrdSettings(3) = txtMinOrderQuantity.Text.Trim
        End If

    End Sub

    Private Sub txtMaxOrderValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaxOrderValue.TextChanged
        Dim lstrDefMktSegkey As String
        If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
            lstrDefMktSegkey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = lstrDefMktSegkey
        End If
        If txtMaxOrderValue.Text.Length > 0 Then
            ' ValidatePrice takes its bounds as strings and allows two decimal places, so a value
            ' up to 9999999999.99 can pass.
            Dim strval As String = Utilities.UtilityValidateChar.ValidatePrice(txtMaxOrderValue.Text, "9999999999.99", "-1", 2, False)
            If strval <> "Success" Then
                MessageBox_Show(Me, "Max Order Value " & strval.ToString, gstrMyTitle, MessageBoxIcon.None)
                txtMaxOrderValue.Focus()
                txtMaxOrderValue.Text = ""
                Exit Sub
            End If
        End If
        If IsNumeric(txtMaxOrderValue.Text) AndAlso IsNumeric(txtMinOrderQuantity.Text) AndAlso IsNumeric(txtMaxOrderQuantity.Text) Then
            ' The quantity pair is checked again here, but a failure clears the max-value box
            ' rather than either quantity box.
            If CLng(txtMaxOrderQuantity.Text) < CLng(txtMinOrderQuantity.Text) Then
                MessageBox_Show(Me, "Max order Quantity should not be less than Minimum order quantity", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                txtMaxOrderValue.Focus()
                txtMaxOrderValue.Text = ""
                Exit Sub
            End If
        End If
        If DoModifyFlag = True Then
            mblstrOrdSettings(0) = "1"
        End If
        mblstrOrdSettings(4) = txtMaxOrderValue.Text.Trim
    End Sub

    Private Sub txtPriceAlert_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPriceAlert.TextChanged
        Dim lstrDefMktSegkey As String
        If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
            lstrDefMktSegkey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = lstrDefMktSegkey
        End If
        ' Price alert text is stored with no validation, only trimmed.
        If DoModifyFlag = True Then
            mblstrOrdSettings(0) = "1"
        End If
        mblstrOrdSettings(5) = txtPriceAlert.Text.Trim
    End Sub

    Private Sub txtTrigPriceAlert_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTrigPriceAlert.TextChanged
        Dim lstrDefMktSegkey As String
        If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
            lstrDefMktSegkey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = lstrDefMktSegkey
        End If
        ' Trigger price alert text is likewise stored with no validation.
        If DoModifyFlag = True Then
            mblstrOrdSettings(0) = "1"
        End If
        mblstrOrdSettings(6) = txtTrigPriceAlert.Text.Trim
    End Sub

    Private Sub chkShowOrderDetails_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowOrderDetails.CheckedChanged
        Dim lstrDefMktSegkey As String
        If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
            lstrDefMktSegkey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = lstrDefMktSegkey
        End If
        If DoModifyFlag = True Then
            mblstrOrdSettings(0) = "1"
        End If
        ' Checkbox slots store "1" for checked and "0" for unchecked, matching ApplyDataFortheKey.
        If chkShowOrderDetails.Checked = True Then
            mblstrOrdSettings(7) = "1"
        Else
            mblstrOrdSettings(7) = "0"
        End If
    End Sub

    Private Sub chkControlOnOrderEntry_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkControlOnOrderEntry.CheckedChanged
        Dim lstrDefMktSegkey As String
        ' This handler alone checks for a missing working array, so a CheckedChanged raised before
        ' the array exists is ignored.
        If mblstrOrdSettings Is Nothing = False Then

            If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
                lstrDefMktSegkey = GetMktSegKey("", "", "")
                mblstrOrdSettings(1) = lstrDefMktSegkey
            End If

            If DoModifyFlag = True Then
                mblstrOrdSettings(0) = "1"
            End If

            ' Control on order entry and custom order keys exclude each other: checking it
            ' disables the custom-key controls and forces slot 10 to "0", without changing the
            ' checkbox's own Checked state.
            If chkControlOnOrderEntry.Checked = True Then
                chkCustomOrdKeys.Enabled = False
                txtOrdKey1.Enabled = False
                txtOrdKey2.Enabled = False
                mblstrOrdSettings(8) = "1"
                mblstrOrdSettings(10) = "0"
            Else
                ' Unchecking re-enables the controls but leaves slot 10 at "0" until the
                ' custom-keys checkbox changes. ApplyDataFortheKey reads that checkbox regardless
                ' of whether it is enabled.
                chkCustomOrdKeys.Enabled = True
                txtOrdKey1.Enabled = True
                txtOrdKey2.Enabled = True
                mblstrOrdSettings(8) = "0"
            End If
        End If
    End Sub

    Private Sub chkPromptUserForTGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPromptUserForTGroup.CheckedChanged
        Dim lstrDefMktSegkey As String
        If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
            lstrDefMktSegkey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = lstrDefMktSegkey
        End If
        If DoModifyFlag = True Then
            mblstrOrdSettings(0) = "1"
        End If
        If chkPromptUserForTGroup.Checked = True Then
            mblstrOrdSettings(9) = "1"
        Else
            mblstrOrdSettings(9) = "0"
        End If
    End Sub

    Private Sub txtOrdKey1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrdKey1.TextChanged
        Dim lstrDefMktSegkey As String
        If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
            lstrDefMktSegkey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = lstrDefMktSegkey
        End If
        If DoModifyFlag = True Then
            mblstrOrdSettings(0) = "1"
        End If
        ' The key text is stored only while custom keys are checked. The key1-empty shift of
        ' ApplyDataFortheKey is not applied here.
        If chkCustomOrdKeys.Checked = True Then
            mblstrOrdSettings(11) = txtOrdKey1.Text.Trim
        Else
            mblstrOrdSettings(11) = ""
        End If
    End Sub

    Private Sub txtOrdKey2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrdKey2.TextChanged
        Dim lstrDefMktSegkey As String
        If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
            lstrDefMktSegkey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = lstrDefMktSegkey
        End If
        If DoModifyFlag = True Then
            mblstrOrdSettings(0) = "1"
        End If
        ' Same rule as the first key, for slot 12.
        If chkCustomOrdKeys.Checked = True Then
            mblstrOrdSettings(12) = txtOrdKey2.Text.Trim
        Else
            mblstrOrdSettings(12) = ""
        End If
    End Sub

    Private Sub txtDefaultQty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefaultQty.TextChanged
        Dim lstrDefMktSegkey As String
        If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
            lstrDefMktSegkey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = lstrDefMktSegkey
        End If


        Dim lstrMaxValue As String = "99999999"
        Dim strMinValue As String = "-1"
        ' Default quantity has no zero check, unlike max quantity. For example, "0" reaches
        ' ValidateVolume with bounds -1 to 99999999.
        If IsNumeric(txtDefaultQty.Text) AndAlso txtDefaultQty.Text.Length > 0 Then
            Dim strval As String = Utilities.UtilityValidateChar.ValidateVolume(txtDefaultQty.Text, CLng(lstrMaxValue), CLng(strMinValue), 0, False)
            If strval <> "Success" Then
                MessageBox_Show(Me, strval, gstrMyTitle, MessageBoxIcon.None)
                txtDefaultQty.Focus()
                txtDefaultQty.Text = ""
                Exit Sub
            End If
        End If

        If DoModifyFlag = True Then
            mblstrOrdSettings(0) = "1"
        End If

        mblstrOrdSettings(18) = txtDefaultQty.Text.Trim
    End Sub

    Private Sub cboProductType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProductType.SelectedIndexChanged
        Dim lstrDefMktSegkey As String
        If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
            lstrDefMktSegkey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = lstrDefMktSegkey
        End If
        If DoModifyFlag = True Then
            mblstrOrdSettings(0) = "1"
        End If
        ' Combo text is stored trimmed as displayed, not the selected index.
        mblstrOrdSettings(27) = cboProductType.Text.Trim
    End Sub

    Private Sub cboProcli_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProcli.SelectedIndexChanged
        Dim lstrDefMktSegkey As String
        If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
            lstrDefMktSegkey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = lstrDefMktSegkey
        End If
        If DoModifyFlag = True Then
            mblstrOrdSettings(0) = "1"
        End If
        mblstrOrdSettings(26) = cboProcli.Text.Trim
    End Sub

    Private Sub cboOrderType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOrderType.SelectedIndexChanged
        ' An empty working array ends the handler, so the slot indexes below are not reached.
        If mblstrOrdSettings.Length <= 0 Then Return
        Dim lstrDefMktSegkey As String
        If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
            lstrDefMktSegkey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = lstrDefMktSegkey
        End If
        If DoModifyFlag = True Then
            mblstrOrdSettings(0) = "1"
        End If
        ' Slot 28 holds the order type text, read the same way by ApplyDataFortheKey.
        mblstrOrdSettings(28) = cboOrderType.Text.Trim
    End Sub

    Private Sub cboOrdRetentionStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOrdRetentionStatus.SelectedIndexChanged
        If mblstrOrdSettings.Length <= 0 Then Return
        Dim lstrDefMktSegkey As String
        If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
            lstrDefMktSegkey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = lstrDefMktSegkey
        End If
        If DoModifyFlag = True Then
            mblstrOrdSettings(0) = "1"
        End If
        ' Slot 29 holds the retention status text.
        mblstrOrdSettings(29) = cboOrdRetentionStatus.Text.Trim
    End Sub

    Private Sub cboOrderEntryControls_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOrderEntryControls.SelectedIndexChanged
        If mblstrOrdSettings.Length <= 0 Then Return
        Dim lstrDefMktSegkey As String
        If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
            lstrDefMktSegkey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = lstrDefMktSegkey
        End If
        If DoModifyFlag = True Then
            mblstrOrdSettings(0) = "1"
        End If
        ' Slot 30 is the last slot of the 31-element array.
        mblstrOrdSettings(30) = cboOrderEntryControls.Text.Trim
    End Sub

    Private Sub chkAlwaysUseDefaultEx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlwaysUseDefaultEx.CheckedChanged
        ' The shared flag is set to False on every change, whether the box became checked or
        ' unchecked, and no settings slot is written.
        OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE = False
    End Sub

    Private Sub cboBackOfficeIdctl_BackOfficeIdChanged() Handles cboBackOfficeIdctl.BackOfficeIdChanged
        ' Same empty-array guard as the combo handlers.
        If mblstrOrdSettings.Length <= 0 Then Return
        Dim lstrDefMktSegkey As String
        If mblstrOrdSettings(1) = "" Or mblstrOrdSettings(1) = " " Then
            lstrDefMktSegkey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = lstrDefMktSegkey
        End If
        If DoModifyFlag = True Then
            mblstrOrdSettings(0) = "1"
        End If
        ' This handler stores SubUserBackOfficeId in slot 25, whereas ApplyDataFortheKey stores
        ' MyTextData in the same slot, and only when the default-client option is checked.
        mblstrOrdSettings(25) = cboBackOfficeIdctl.SubUserBackOfficeId
    End Sub

End Class
