' Keeps a separate set of order-entry settings for each exchange, market and transaction-code
' combination on the user settings form. GetMktSegKey builds a key in the form
' "exchange|market|transaction" from the three combos. Each set of settings is a string array
' cached under that key in mstrOrdSettingsMap. When one of the combos changes, its handler writes
' the current controls into the outgoing array if slot 0 is "1", and puts that array back in the
' map. The handler then rebuilds the combos that depend on exchange and market, and calls
' PopulateDefaultData to load the array for the new key into the controls. DoModifyFlag is set to
' False during each reload and back to True afterwards.
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic

Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Builds the key from the combos when the caller leaves any argument empty and every combo
    ''' resolves to a non-empty id. Otherwise it joins the three arguments when all are given. Any
    ''' other case returns "". For example, Exchange "ALL", a resolved market id M and transaction
    ''' "Buy" give ALL_VALUE &amp; "|" &amp; M &amp; "|" &amp; BUY_VALUE.
    ''' </summary>
    Private Function GetMktSegKey(Optional ByVal strExchange As String = "", Optional ByVal strMkt As String = "", Optional ByVal strTransCode As String = "") As String
        Dim strExch As String = ""
        Dim strTrans As String = ""
        Dim strMktSeg As String = ""

        If cboExchange.Text = ALL_STR Then
            strExch = ALL_VALUE
        Else
            strExch = gobjUtilityEMS.GetExchangeId(cboExchange.Text)
        End If

        strMktSeg = ""
        If cboMarket.Text = ALL_STR Then
            strMktSeg = ALL_VALUE
        Else
            strMktSeg = gobjUtilityEMS.GetMarketId(cboMarket.Text)
        End If

        strTrans = ""
        ' Any transaction text other than buy, sell or the all entry leaves strTrans empty, so the
        ' combos cannot produce a key.
        If cboTransCode.Text.Trim.ToUpper = Constants.General.BUY.ToUpper Then
            strTrans = Constants.General.BUY_VALUE
        ElseIf cboTransCode.Text.Trim.ToUpper = Constants.General.SELL.ToUpper Then
            strTrans = Constants.General.SELL_VALUE
        ElseIf cboTransCode.Text.Trim.ToUpper = ALL_STR Then
            strTrans = ALL_VALUE
        End If

        Dim strKey As String = ""

        If (strExchange.Trim = "" OrElse strMkt = "" OrElse strTransCode = "") AndAlso strExch <> "" AndAlso strMktSeg <> "" AndAlso strTrans <> "" Then
            strKey = strExch & "|" & strMktSeg & "|" & strTrans
        Else
            If Not strExchange = "" AndAlso Not strMkt = "" AndAlso Not strTransCode = "" Then
                strKey = strExchange & "|" & strMkt & "|" & strTransCode
            End If
        End If

        Return strKey.Trim
    End Function

    ''' <summary>
    ''' The list always holds three entries: a blank, intraday and CNC. The selected text comes from
    ''' slot 27 of the current settings array, and it stays blank when no array is loaded or the
    ''' slot is blank.
    ''' </summary>
    Private Sub FillProductTypeCombo()
        'orrdersettings layout: product type type at position 27(index 27)
        cboProductType.Items.Clear()
        cboProductType.Items.Add("")
        cboProductType.Items.Add(Constants.General.PRODUCT_TYPE_INTRADAY)
        cboProductType.Items.Add(Constants.General.PRODUCT_TYPE_CNC)
        If Not mblstrOrdSettings Is Nothing AndAlso mblstrOrdSettings.Length > 1 Then
            If Not mblstrOrdSettings(27).Trim = "" Then
                cboProductType.Text = mblstrOrdSettings(27)
            Else
                cboProductType.Text = ""
            End If
        Else
            cboProductType.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The list is rebuilt from the current exchange and market text, so it must run before a
    ''' stored order type is copied into cboOrderType.Text.
    ''' </summary>
    Private Sub FillOrderTypeCombo()
        cboOrderType.Items.Clear()
        Dim strSelExch As String = cboExchange.Text
        Dim mstrSelMarket As String = cboMarket.Text
        cboOrderType.Items.Add("")
        cboOrderType.Items.Add(Constants.General.ORDER_TYPE_LIMIT)
        ' SLB markets get neither market nor SL-M orders, and ZALVITRO adds OCO and block deal outside
        ' SLB.
        If Not mstrSelMarket = Constants.General.MKT_SLB Then
            cboOrderType.Items.Add(Constants.General.ORDER_TYPE_MKT)
        End If

        cboOrderType.Items.Add(Constants.General.ORDER_TYPE_SL)

        If Not mstrSelMarket = Constants.General.MKT_SLB Then
            cboOrderType.Items.Add(Constants.General.ORDER_TYPE_SLM)
        End If

        ' For example, ZALVITRO outside SLB gives seven entries: blank, limit, market, SL, SL-M,
        ' OCO and block deal. Any exchange in SLB gives three: blank, limit and SL.
        If strSelExch.ToUpper = Constants.General.EX_ZALVITRO.ToUpper Then
            If Not mstrSelMarket = Constants.General.MKT_SLB Then
                cboOrderType.Items.Add(Constants.General.ORDER_TYPE_OCO)

                cboOrderType.Items.Add(Constants.General.ORDER_TYPE_BLOCKDEAL)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validity choices per exchange: end-of-session only for ZALVITRO and MCX, GTC and GTD only for MCX
    ''' and NCDEX, and day and IOC for all.
    ''' </summary>
    Private Sub FillValidity()
        cboOrdRetentionStatus.Items.Clear()
        cboOrdRetentionStatus.Items.Add("")
        cboOrdRetentionStatus.Items.Add(Constants.General.GOOD_FOR_DAY)
        If cboExchange.Text.ToUpper = Constants.General.EX_ZALVITRO.ToUpper OrElse cboExchange.Text.ToUpper = Constants.General.EX_MCX.ToUpper Then
            cboOrdRetentionStatus.Items.Add(Constants.General.RETEN_EOSSES)
        End If
        cboOrdRetentionStatus.Items.Add(Constants.General.RETEN_IOC)
        ' For example, MCX gets blank, day, end of session, IOC, GTC and GTD, and NCDEX gets
        ' blank, day, IOC, GTC and GTD.
        If cboExchange.Text.ToUpper = Constants.General.EX_MCX.ToUpper OrElse cboExchange.Text.ToUpper = Constants.General.EX_NCDEX.ToUpper Then
            cboOrdRetentionStatus.Items.Add(Constants.General.RETENTION_GTC)
            cboOrdRetentionStatus.Items.Add(Constants.General.RETENTION_GTD)
        End If
    End Sub

    ''' <summary>
    ''' Settings are saved and reloaded only when a real settings array is loaded, because a length
    ''' of 1 or less marks the placeholder. The market list is rebuilt in every case.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        If Not mblstrOrdSettings Is Nothing AndAlso mblstrOrdSettings.Length > 1 Then
            ' The handler reads slot 1 as the key that the loaded array belongs to, and uses it to
            ' file the array back into the map.
            Dim strPrevKey As String = mblstrOrdSettings(1)
            ' Slot 0 set to "1" marks the array as edited. SaveControlData copies the controls
            ' into it under the old key before any control is refilled for the new selection.
            If mblstrOrdSettings(0) = "1" Then SaveControlData(strPrevKey)
            ' Storing the array back under its key means that returning to this segment later
            ' restores it from the map rather than reloading it.
            If Not strPrevKey = "" Then mstrOrdSettingsMap(strPrevKey) = mblstrOrdSettings

            DoModifyFlag = False
            ' The order type and validity lists depend on the new exchange, so they are rebuilt
            ' before PopulateDefaultData sets their text from the stored slots.
            FillOrderTypeCombo()
            FillValidity()

            PopulateDefaultData()
        End If
        ' After the markets are repopulated, the all entry is inserted at index 0 and selected.
        ' Changing the selected index can raise cboMarket_SelectedIndexChanged, which saves and
        ' reloads the settings again for the new market.
        PopulateMarkets()
        cboMarket.Items.Insert(0, ALL_STR)
        cboMarket.SelectedIndex = 0
        If cboTransCode.Items.Count > 0 Then
            cboTransCode.SelectedIndex = 0
        End If
        ' This runs even when the guard above was skipped, so DoModifyFlag ends as True after
        ' every exchange change.
        DoModifyFlag = True
    End Sub

    ''' <summary>
    ''' Follows the same save, store and reload order as the exchange handler. The market list
    ''' itself is left unchanged.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        If Not mblstrOrdSettings Is Nothing AndAlso mblstrOrdSettings.Length > 1 Then
            Dim strPrevKey As String = mblstrOrdSettings(1)
            If mblstrOrdSettings(0) = "1" Then SaveControlData(strPrevKey)
            If Not strPrevKey = "" Then mstrOrdSettingsMap(strPrevKey) = mblstrOrdSettings

            DoModifyFlag = False
            FillOrderTypeCombo()
            FillValidity()
            PopulateDefaultData()
            ' Resetting the transaction code to its first item can raise
            ' cboTransCode_SelectedIndexChanged, which repeats the save and reload for that key.
            If cboTransCode.Items.Count > 0 Then
                cboTransCode.SelectedIndex = 0
            End If
            DoModifyFlag = True
        End If
    End Sub

    ''' <summary>
    ''' Order types and validity do not depend on the transaction code, so only the settings are
    ''' reloaded here.
    ''' </summary>
    Private Sub cboTransCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTransCode.SelectedIndexChanged
        If Not mblstrOrdSettings Is Nothing AndAlso mblstrOrdSettings.Length > 1 Then
            Dim strPrevKey As String = mblstrOrdSettings(1)
            If mblstrOrdSettings(0) = "1" Then SaveControlData(strPrevKey)
            If Not strPrevKey = "" Then mstrOrdSettingsMap(strPrevKey) = mblstrOrdSettings

            DoModifyFlag = False
            PopulateDefaultData()
            DoModifyFlag = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True once the controls are either filled from the settings array or cleared because
    ''' there is no key. It returns False only after an exception has been logged.
    ''' </summary>
    Private Function PopulateDefaultData() As Boolean

        Dim strKey As String
        Dim strExch, strMktSeg As String
        Dim strTrans As String
        Dim arrstrSettings() As String

        Try
            ' All arguments are empty, so the key always comes from the current combo text.
            strKey = GetMktSegKey("", "", "")
            strExch = ""
            strMktSeg = ""
            strTrans = ""

            ' Only the txtDQPercentage checks below read strExch and strMktSeg after this call.
            DecodeKey(strKey, strExch, strMktSeg, strTrans)

            arrstrSettings = New String() {0}
            ' An empty key leaves mblstrOrdSettings as it was, and control passes to the branch
            ' that clears every control.
            If Not strKey = "" Then
                ' A cached array is reused as is, so edits saved into it by the change handlers
                ' survive switching segments.
                arrstrSettings = mstrOrdSettingsMap(strKey)
                If Not arrstrSettings Is Nothing Then
                    mblstrOrdSettings = New String() {""}
                    mblstrOrdSettings = arrstrSettings
                Else
                    ' If nothing is cached, the settings come from UserSettings. If that gives no
                    ' usable array, a 31-slot array of single spaces (indexes 0 to 30) is cached
                    ' instead, so every slot read below exists.
                    mblstrOrdSettings = UserSettings.GetOrderSettingsBasedOnKey(strKey)

                    If strKey <> "" AndAlso Not mblstrOrdSettings Is Nothing AndAlso mblstrOrdSettings.Length > 1 Then
                        mstrOrdSettingsMap.Add(strKey, mblstrOrdSettings)
                    Else
                        mblstrOrdSettings = New String() {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}
                        mstrOrdSettingsMap.Add(strKey, mblstrOrdSettings)
                    End If
                End If
                ' Clearing slot 0 marks the freshly loaded array as unedited. SaveControlData will
                ' only write it back after something sets the slot to "1" again.
                mblstrOrdSettings(0) = "0"
            End If

            If Not strKey = "" AndAlso Not mblstrOrdSettings Is Nothing AndAlso mblstrOrdSettings.Length > 1 Then
                If Not String.IsNullOrEmpty(mblstrOrdSettings(2).Trim) Then
                    txtMaxOrderQuantity.Text = mblstrOrdSettings(2)
                Else
                    txtMaxOrderQuantity.Text = ""
                End If

                If Not String.IsNullOrEmpty(mblstrOrdSettings(3).Trim) Then
                    txtMinOrderQuantity.Text = mblstrOrdSettings(3)
                Else
                    txtMinOrderQuantity.Text = ""
                End If

                ' The IsNumeric checks turn blank or non-numeric slots, such as the single-space
                ' placeholders, into empty text boxes.
                If IsNumeric(mblstrOrdSettings(4)) Then
                    txtMaxOrderValue.Text = mblstrOrdSettings(4)
                Else
                    txtMaxOrderValue.Text = ""
                End If

                If IsNumeric(mblstrOrdSettings(5)) Then
                    txtPriceAlert.Text = mblstrOrdSettings(5)
                Else
                    txtPriceAlert.Text = ""
                End If

                If IsNumeric(mblstrOrdSettings(6)) Then
                    txtTrigPriceAlert.Text = mblstrOrdSettings(6)
                Else
                    txtTrigPriceAlert.Text = ""
                End If

                If mblstrOrdSettings(7) = "1" Then
                    chkShowOrderDetails.Checked = True
                Else
                    chkShowOrderDetails.Checked = False
                End If

                ' Slot 8 ("1") turns off the custom order keys. Slot 10 is applied afterwards, so
                ' when both slots are "1", custom keys end up checked and chkControlOnOrderEntry
                ' ends up cleared.
                If mblstrOrdSettings(8) = "1" Then
                    chkControlOnOrderEntry.Checked = True
                    chkCustomOrdKeys.Checked = False
                    txtOrdKey1.Enabled = False
                    txtOrdKey2.Enabled = False
                Else
                    chkControlOnOrderEntry.Checked = False
                End If

                If mblstrOrdSettings(9) = "1" Then
                    chkPromptUserForTGroup.Checked = True
                Else
                    chkPromptUserForTGroup.Checked = False
                End If

                If mblstrOrdSettings(10) = "1" Then
                    chkCustomOrdKeys.Checked = True
                    txtOrdKey1.Enabled = True
                    txtOrdKey2.Enabled = True
                    chkControlOnOrderEntry.Checked = False
                Else
                    chkCustomOrdKeys.Checked = False
                    txtOrdKey1.Enabled = False
                    txtOrdKey2.Enabled = False
                End If

                If Not String.IsNullOrEmpty(mblstrOrdSettings(11).Trim) Then
                    txtOrdKey1.Text = mblstrOrdSettings(11)
                Else
                    txtOrdKey1.Text = ""
                End If

                If Not String.IsNullOrEmpty(mblstrOrdSettings(12).Trim) Then
                    txtOrdKey2.Text = mblstrOrdSettings(12)
                Else
                    txtOrdKey2.Text = ""
                End If

                If mblstrOrdSettings(13) = "1" Then
                    chkFreshAlert.Checked = True
                Else
                    chkFreshAlert.Checked = False
                End If

                If mblstrOrdSettings(14) = "1" Then
                    chkModAlert.Checked = True
                Else
                    chkModAlert.Checked = False
                End If

                If mblstrOrdSettings(15) = "1" Then
                    chkCancelAlert.Checked = True
                Else
                    chkCancelAlert.Checked = False
                End If

                If mblstrOrdSettings(16) = "1" Then
                    chkMarketAlert.Checked = True
                Else
                    chkMarketAlert.Checked = False
                End If

                ' Slot 17 chooses where the default quantity comes from. Slot 18 is copied only
                ' for the default-set choice. An unknown or blank value still selects
                ' radMktQtyLots, but txtDefaultQty is left unchanged.
                If mblstrOrdSettings(17) = Constants.General.PickfromMktWatch Then
                    radMktWatch.Checked = True
                ElseIf mblstrOrdSettings(17) = Constants.General.PickfromDervMktWatch Then
                    radDervMkt.Checked = True
                ElseIf mblstrOrdSettings(17) = Constants.General.PickfromDefSet Then
                    radMktQtyLots.Checked = True
                    If Not mblstrOrdSettings(18).Trim = "" Then
                        txtDefaultQty.Text = mblstrOrdSettings(18)
                    Else
                        txtDefaultQty.Text = ""
                    End If
                Else
                    radMktQtyLots.Checked = True
                End If

                ' For the NSE derivative segment the percentage is always blanked and disabled,
                ' whatever slot 19 holds. All other segments show the slot if it is numeric and
                ' keep the box enabled.
                If IsNumeric(mblstrOrdSettings(19)) AndAlso Not (strExch = Constants.General.EX_NSE_VALUE AndAlso strMktSeg = Constants.General.MKT_DERIVATIVE_VALUE) Then
                    txtDQPercentage.Text = mblstrOrdSettings(19)
                Else
                    txtDQPercentage.Text = ""
                End If
                If strExch = Constants.General.EX_NSE_VALUE AndAlso strMktSeg = Constants.General.MKT_DERIVATIVE_VALUE Then
                    txtDQPercentage.Enabled = False
                Else
                    txtDQPercentage.Enabled = True
                End If

                If IsNumeric(mblstrOrdSettings(20)) Then
                    txtFocusOnFrac.Text = mblstrOrdSettings(20)
                Else
                    txtFocusOnFrac.Text = ""
                End If

                If IsNumeric(mblstrOrdSettings(21)) Then
                    txtDefaultProtectionPrice.Text = mblstrOrdSettings(21)
                Else
                    txtDefaultProtectionPrice.Text = ""
                End If

                ' A non-blank slot 22 selects the account-prefix option and fills its text. A
                ' non-blank slot 25 selects the default client id and sets the back-office
                ' control.
                If Not String.IsNullOrEmpty(mblstrOrdSettings(22).Trim) Then
                    RadAccountPrefix.Checked = True
                    txtOrdAccPrefix.Text = mblstrOrdSettings(22)
                Else
                    RadAccountPrefix.Checked = False
                    txtOrdAccPrefix.Text = ""
                End If

                If Not String.IsNullOrEmpty(mblstrOrdSettings(25).Trim()) Then
                    RadDefClientId.Checked = True
                    cboBackOfficeIdctl.SetBackOfficeText = mblstrOrdSettings(25)
                Else
                    RadDefClientId.Checked = False
                    cboBackOfficeIdctl.SetBackOfficeText = ""
                End If


                If mblstrOrdSettings(23) = "1" Then
                    chkRetainClient.Checked = True
                Else
                    chkRetainClient.Checked = False
                End If

                If Not String.IsNullOrEmpty(mblstrOrdSettings(26).Trim) Then
                    cboProcli.Text = mblstrOrdSettings(26)
                Else
                    cboProcli.Text = ""
                End If

                If Not String.IsNullOrEmpty(mblstrOrdSettings(27).Trim) Then
                    cboProductType.Text = mblstrOrdSettings(27)
                Else
                    cboProductType.Text = ""
                End If

                ' Slots 28 and 29 are applied to lists already rebuilt by FillOrderTypeCombo and
                ' FillValidity for the current exchange and market.
                If Not String.IsNullOrEmpty(mblstrOrdSettings(28).Trim) Then
                    cboOrderType.Text = mblstrOrdSettings(28)
                Else
                    cboOrderType.Text = ""
                End If

                If Not String.IsNullOrEmpty(mblstrOrdSettings(29).Trim) Then
                    cboOrdRetentionStatus.Text = mblstrOrdSettings(29)
                Else
                    cboOrdRetentionStatus.Text = ""
                End If

                If Not String.IsNullOrEmpty(mblstrOrdSettings(30).Trim) Then
                    cboOrderEntryControls.Text = mblstrOrdSettings(30)
                Else
                    cboOrderEntryControls.Text = ""
                End If

                Return True
            Else
                ' When there is no key, every control is reset to empty or unchecked and
                ' radMktQtyLots is selected. The method still reports success.
                txtMaxOrderQuantity.Text = ""
                txtMinOrderQuantity.Text = ""
                txtMaxOrderValue.Text = ""
                txtPriceAlert.Text = ""
                txtTrigPriceAlert.Text = ""
                chkShowOrderDetails.Checked = False
                chkControlOnOrderEntry.Checked = False
                chkPromptUserForTGroup.Checked = False
                chkCustomOrdKeys.Checked = False
                txtOrdKey1.Text = ""
                txtOrdKey2.Text = ""
                chkFreshAlert.Checked = False
                chkModAlert.Checked = False
                chkCancelAlert.Checked = False
                chkMarketAlert.Checked = False
                radMktQtyLots.Checked = True
                txtDefaultQty.Text = ""
                txtDQPercentage.Text = ""
                txtFocusOnFrac.Text = ""
                txtDefaultProtectionPrice.Text = ""
                txtOrdAccPrefix.Text = ""
                cboBackOfficeIdctl.SetBackOfficeText = ""
                chkRetainClient.Checked = False
                cboProcli.Text = ""
                cboProductType.Text = ""
                cboOrderType.Text = ""
                cboOrdRetentionStatus.Text = ""
                cboOrderEntryControls.Text = ""

                Return True
            End If
        Catch ex As Exception
            ' Only the stack trace is logged. Control then falls through and returns False,
            ' leaving the controls as far as they were filled.
            Infrastructure.Logger.WriteLog(" Error in PopulateDefaultData " & ex.StackTrace)
        End Try

        Return False

    End Function

End Class
