' Collects a user alert from the form's controls into row ROW_DATA_START of mobjRecordHelper,
' turning each control's name (minus its three-character prefix) into a field name. Radio buttons
' set the Tag on the change text boxes, and FillValues uses that Tag to scale entered numbers;
' GetPriceTypeId uses the same radio state to pick an id. Exchange and segment changes switch the
' form between symbol/series entry, the contract selector, and an index list. IndexItem holds
' entries for that index list, and IntervalItems turns a number of seconds into a display string
' and back again.
Imports Constants
Imports Constants.General
Imports Utilities.UtilitiesHelper

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm
#Region "Variable Declaration"
#End Region

#Region "Custom Methods"
    ''' <summary>
    ''' Walks the control tree and writes each recognised control's trimmed value to the record,
    ''' using the name after the first three characters as the field name. The If/ElseIf chain and
    ''' the later independent If blocks are separate, so one control can match more than one block.
    ''' Empty or non-numeric text in a tagged box is not guarded, and CDbl throws on it.
    ''' </summary>
    Private Sub FillValues(ByVal pobjControls As System.Windows.Forms.Control.ControlCollection)
        Dim lstrValue As String = Nothing
        For Each lobjControl As System.Windows.Forms.Control In pobjControls
            If lobjControl.GetType().ToString().ToUpper() = TYPE_PANEL.ToUpper() Then
                Call FillValues(lobjControl.Controls)
            ElseIf lobjControl.GetType().ToString() = TYPE_AUTOCOMPLETE_TEXT_BOX Then
                lstrValue = lobjControl.Text.Trim()
                ' The autocomplete value is stored only when the contract selector has no symbol
                ' and the box holds text; otherwise nothing is written for that field here.
                If ctlContractSelector.Symbol.Length = 0 AndAlso lstrValue.Length > 0 Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString().Substring(3), lstrValue)
                End If
            ElseIf lobjControl.GetType().ToString() = TYPE_TEXT_BOX Then
                lstrValue = lobjControl.Text.Trim()
                ' Empty text is written as an empty string without scaling. For example, "2.5" in
                ' a box tagged AMOUNT_TAG becomes CDbl("2.5") * AMOUNT_FACTOR, and the product is
                ' stored back into a String.
                If lobjControl.Text.Trim().Length > 0 Then
                    If DirectCast(lobjControl, System.Windows.Forms.TextBox).Tag = AMOUNT_TAG Then
                        lstrValue = CDbl(lobjControl.Text.Trim()) * AMOUNT_FACTOR
                    ElseIf DirectCast(lobjControl, System.Windows.Forms.TextBox).Tag = PERCENTAGE_TAG Then
                        lstrValue = CDbl(lobjControl.Text.Trim()) * PERCENTAGE_FACTOR
                    Else
                        lstrValue = lobjControl.Text.Trim()
                    End If
                End If
                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString().Substring(3), lstrValue)
            End If
            ' Compared by the literal type name without case, so any RichTextBox is stored as its
            ' trimmed text with no scaling.
            If lobjControl.GetType().ToString().ToUpper() = "System.Windows.Forms.RichTextBox".ToUpper() Then
                lstrValue = lobjControl.Text.Trim()
                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString().Substring(3), lstrValue)
            End If
            If lobjControl.GetType().ToString() = TYPE_COMBO_BOX Then
                lstrValue = lobjControl.Text.Trim()
                ' The segment and exchange combos store ids looked up from the combo, not the
                ' displayed text.
                If lobjControl.Name.ToString() = "cboUASegmentId" Then lstrValue = gobjUtilityEMS.GetMarketId(cboUASegmentId)
                If lobjControl.Name.ToString() = "cboUAEXID" Then lstrValue = gobjUtilityEMS.GetExchangeId(cboUAEXID)

                ' The index name is written as an empty string unless the combo is visible and has
                ' a selection, so a hidden index combo never carries a stale name.
                If lobjControl.Name.ToString().ToUpper() = "CBOUAINDEXNAME" Then
                    If lobjControl.Visible = True Then
                        If cboUAIndexName.SelectedIndex <> -1 Then
                            Dim lobjIndexItem As IndexItem = cboUAIndexName.SelectedItem
                            lstrValue = lobjIndexItem.IndexName
                        Else
                            lstrValue = ""
                        End If
                    Else
                        lstrValue = ""
                    End If
                End If

                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString().Substring(3), lstrValue)
            End If

            ' Uses an exact type match, separate from the case-insensitive recursion above. For
            ' panels other than the index and security alert panels, the direct child text boxes
            ' are written again with their raw trimmed text and no amount/percentage scaling.
            If lobjControl.GetType().ToString() = TYPE_PANEL Then
                If lobjControl.Name.ToUpper() <> "PNLINDEXALERT" AndAlso lobjControl.Name.ToUpper() <> "PNLSECURITYALERT" Then
                    For Each lobjPanelControl As Control In lobjControl.Controls
                        If lobjPanelControl.GetType().ToString() = TYPE_TEXT_BOX Then mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjPanelControl.Name.ToString().Substring(3), lobjPanelControl.Text.Trim())
                    Next
                End If
            End If
            ' Dates are stored as text in day-month-year order with milliseconds, e.g. "05-03-2024
            ' 14:07:09.250" style.
            If lobjControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString().Substring(3), Format(CType(lobjControl, System.Windows.Forms.DateTimePicker).Value, "dd-MM-yyyy HH:mm:ss.fff"))
            If lobjControl.GetType().ToString() = "ContractSelector.ContractSelector" Then
                ' An empty expiry stays empty; a non-empty one is converted using the selector's
                ' own exchange and market ids.
                If ctlContractSelector.ExpiryDate = "" Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_ExpiryDate, ctlContractSelector.ExpiryDate)
                Else
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_ExpiryDate, gobjUtilityScript.GetLongExpiryDateForScript(ctlContractSelector.ExchangeId, ctlContractSelector.ExpiryDate, ctlContractSelector.MarketId))
                End If
                mobjRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_Symbol, ctlContractSelector.Symbol)
                mobjRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_InstrumentName, ctlContractSelector.InstrumentName)
                mobjRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_StrikePrice, ctlContractSelector.DisplayStrikePrice)
                mobjRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_OptionType, ctlContractSelector.OptionType)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps a price type name to its numeric id. For LTP change, arbitrage and index change, the
    ''' matching percentage radio button picks the percentage id instead. A name matching no Case
    ''' leaves the Select, and the function returns Integer's default of 0.
    ''' </summary>
    Private Function GetPriceTypeId(ByVal pstrPriceType As String) As Integer
        Select Case pstrPriceType
            Case UserAlertDetailBean.PRICETYPE_LTP
                Return UserAlertDetailBean.PRICETYPE_LTP_VALUE
            Case UserAlertDetailBean.PRICETYPE_LTPCHANGE
                If rbnUALTPChangePercent.Checked = True Then
                    Return UserAlertDetailBean.PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE
                End If
                Return UserAlertDetailBean.PRICETYPE_LTPCHANGE_VALUE
            Case UserAlertDetailBean.PRICETYPE_MBPBUY
                Return UserAlertDetailBean.PRICETYPE_MBPBUY_VALUE
            Case UserAlertDetailBean.PRICETYPE_MBPSELL
                Return UserAlertDetailBean.PRICETYPE_MBPSELL_VALUE
            Case UserAlertDetailBean.PRICETYPE_ARBITRAG
                If rbnArbitragePercent.Checked = True Then
                    Return UserAlertDetailBean.PRICETYPE_ARBITRAG_PERCENTAGE_VALUE
                End If
                Return UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE
            Case UserAlertDetailBean.PRICETYPE_TRADEVOLUME
                Return UserAlertDetailBean.PRICETYPE_TRADEVOLUME_VALUE
            Case UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE
                Return UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE_VALUE
            Case UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT
                Return UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT_VALUE
            Case UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT
                Return UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT_VALUE
            Case UserAlertDetailBean.PRICETYPE_INDEX
                Return UserAlertDetailBean.PRICETYPE_INDEX_VALUE
            Case UserAlertDetailBean.PRICETYPE_INDEXCHANGE
                If rbnUAIndexChangePercent.Checked = True Then
                    Return UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE
                End If
                Return UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE
        End Select
    End Function

    ''' <summary>
    ''' With the index radio checked, only the index list is refreshed. Otherwise the contract is
    ''' cleared: equity and EGR segments enable symbol/series entry and arbitrage with freshly
    ''' loaded symbol choices, while every other segment disables them, unchecks arbitrage and hands
    ''' the exchange/market to the contract selector.
    ''' </summary>
    Private Sub cboUASegmentId_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUASegmentId.SelectedIndexChanged
        Dim lintExchangeValue As Integer = gobjUtilityEMS.GetExchangeId(cboUAEXID.Text)
        Dim lintMarketId As Integer = gobjUtilityEMS.GetMarketId(cboUASegmentId.Text)
        If rbnUAIndex.Checked = True Then
            PopulateIndexNames(lintExchangeValue, lintMarketId)
        Else
            ClearContract(ctlContractSelector)
            If lintMarketId = MKT_EQUITY_VALUE OrElse lintMarketId = MKT_EGR_VALUE Then
                txtUASymbol.Choices = Nothing
                txtUASymbol.Choices = gobjUtilityScript.GetScriptSymbols(lintExchangeValue, lintMarketId, "", "", False, False, "", "")
                pnlSymbolSeries.Enabled = True
                txtUASymbol.Text = ""
                txtUASeries.Text = ""
                chkArbitrage.Enabled = True
                ctlContractSelector.Enabled = False
            Else
                pnlSymbolSeries.Enabled = False
                txtUASymbol.Text = ""
                txtUASeries.Text = ""
                ctlContractSelector.Enabled = True
                ctlContractSelector.SetExchangeMarket(lintExchangeValue, lintMarketId, "")
                ctlContractSelector.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(lintExchangeValue, "")
                chkArbitrage.Enabled = False
                chkArbitrage.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the market id from the segment combo before OnExchangesChanged runs, so the selector
    ''' is configured with the segment that was selected before this call.
    ''' </summary>
    Private Sub cboUAEXID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUAEXID.SelectedIndexChanged

        Dim lintExchangeValue As Integer = gobjUtilityEMS.GetExchangeId(cboUAEXID.Text.Trim())
        Dim lintMarketId As Integer = gobjUtilityEMS.GetMarketId(cboUASegmentId.Text)
        ctlContractSelector.SetExchangeMarket(lintExchangeValue, lintMarketId, "")
        ctlContractSelector.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(gobjUtilityEMS.GetExchangeId(cboUAEXID.Text.Trim()), "")
        gobjUtilityEMS.OnExchangesChanged(cboUAEXID, cboUASegmentId, Nothing, False, Nothing, False)
    End Sub

    ''' <summary>
    ''' Rebuilds the index list with only those indices whose Source equals the exchange and whose
    ''' Segment equals the market. If any match, the first is selected, which raises
    ''' cboUAIndexName_SelectedIndexChanged and fills txtIndexId.
    ''' </summary>
    Private Sub PopulateIndexNames(ByVal pintExchange As Integer, ByVal pintMarketId As Integer)
        cboUAIndexName.Items.Clear()
        For Each lobjIndices As Indices In gobjUtilityScript.gobjIndicesById.Values
            If pintExchange = lobjIndices.Source AndAlso pintMarketId = lobjIndices.Segment Then
                cboUAIndexName.Items.Add(New IndexItem(lobjIndices.Id, lobjIndices.Name))
            End If
        Next
        If cboUAIndexName.Items.Count > 0 Then cboUAIndexName.SelectedIndex = 0
    End Sub
#End Region

    ''' <summary>
    ''' Handles both radios so the Tag follows whichever one is checked. FillValues reads the Tag to
    ''' choose AMOUNT_FACTOR or PERCENTAGE_FACTOR, and if neither radio is checked the Tag is left
    ''' as it was.
    ''' </summary>
    Private Sub rbnUALTPChangeAmount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnUALTPChangeAmount.CheckedChanged, rbnUALTPChangePercent.CheckedChanged
        If rbnUALTPChangeAmount.Checked = True Then
            txtUALTPChange.Tag = AMOUNT_TAG
        ElseIf rbnUALTPChangePercent.Checked = True Then
            txtUALTPChange.Tag = PERCENTAGE_TAG
        End If
    End Sub

    Private Sub rbnArbitrageAmount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnArbitrageAmount.CheckedChanged, rbnArbitragePercent.CheckedChanged
        If rbnArbitrageAmount.Checked = True Then
            txtArbitrage.Tag = AMOUNT_TAG
        ElseIf rbnArbitragePercent.Checked = True Then
            txtArbitrage.Tag = PERCENTAGE_TAG
        End If
    End Sub

    Private Sub rbnUAIndexChangeAmount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnUAIndexChangeAmount.CheckedChanged, rbnUAIndexChangePercent.CheckedChanged
        If rbnUAIndexChangeAmount.Checked = True Then
            txtUAIndexChange.Tag = AMOUNT_TAG
        ElseIf rbnUAIndexChangePercent.Checked = True Then
            txtUAIndexChange.Tag = PERCENTAGE_TAG
        End If
    End Sub

    Private Sub frmUserAlerts_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    End Sub

    ''' <summary>
    ''' Keeps txtIndexId in step with the selected IndexItem; empty combo text clears it, and text
    ''' with no selected item leaves it unchanged.
    ''' </summary>
    Private Sub cboUAIndexName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUAIndexName.SelectedIndexChanged
        If cboUAIndexName.Text = "" Then
            txtIndexId.Text = ""
        Else
            If cboUAIndexName.SelectedIndex <> -1 Then
                Dim lobjIndexItem As IndexItem = cboUAIndexName.SelectedItem
                txtIndexId.Text = lobjIndexItem.IndexId
            End If
        End If
    End Sub

#Region "No Changes for Copy Key Behaviour"

    ''' <summary>
    ''' Swallows every key, so the interval can only be chosen with the mouse from the list.
    ''' </summary>
    Private Sub cboUAInterval_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboUAInterval.KeyDown
        e.Handled = True
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' AndAlso binds tighter than OrElse, so the first test reads (48 to 57) or 8: top-row digits
    ''' and Backspace pass, the 96 to 105 range covers keypad digits, and every other key is
    ''' suppressed.
    ''' </summary>
    Private Sub txtUACount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUACount.KeyDown

        If (e.KeyValue >= 48) AndAlso (e.KeyValue <= 57) OrElse (e.KeyValue = 8) Then
            e.Handled = False
            e.SuppressKeyPress = False
        ElseIf (e.KeyValue >= 96) AndAlso (e.KeyValue <= 105) Then
            e.Handled = False
            e.SuppressKeyPress = False
        Else
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

#End Region

    Public Delegate Sub AlertSavedEventHandler()

End Class

''' <summary>
''' List entry pairing an index id with its name. Text is set only in the constructor, but ToString
''' always returns the current name, so changing IndexName later affects ToString and not Text.
''' </summary>
Public Class IndexItem
    Inherits System.Windows.Forms.ListViewItem

    Private mstrIndexId As String
    Private mstrIndexName As String

    Public Sub New(ByVal pstrIndexId As String, ByVal pstrIndexName As String)
        mstrIndexId = pstrIndexId
        mstrIndexName = pstrIndexName
        Me.Text = mstrIndexName
    End Sub

    Public Property IndexId() As String
        Get
            Return mstrIndexId
        End Get
        Set(ByVal pvalue As String)
            mstrIndexId = pvalue
        End Set
    End Property

    Public Property IndexName() As String
        Get
            Return mstrIndexName
        End Get
        Set(ByVal pvalue As String)
            mstrIndexName = pvalue
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return mstrIndexName
    End Function

End Class

''' <summary>
''' Wraps a duration in seconds so a list can display it as text. GetTime parses the same display
''' forms back into seconds.
''' </summary>
Public Class IntervalItems
    Private mintSeconds As Integer
    Public Sub New(ByVal pintSeconds As Integer)
        mintSeconds = pintSeconds
    End Sub

    Public Overrides Function ToString() As String
        Dim lintMinutes As Integer
        Dim lintSeconds As Integer
        ' The division is floating-point, so Floor gives whole minutes: 90 gives 1 minute and 30
        ' seconds, which is returned as "1:30 min". 45 gives "45 sec" and 120 gives "2 min".
        ' Seconds are not zero-padded, so 65 gives "1:5 min".
        lintMinutes = Math.Floor(mintSeconds / 60)
        lintSeconds = mintSeconds Mod 60
        If lintMinutes = 0 Then
            Return lintSeconds & " sec"
        ElseIf lintSeconds = 0 Then
            Return lintMinutes & " min"
        Else
            Return lintMinutes & ":" & lintSeconds & " min"
        End If
    End Function

    Public Shared Function GetTime(ByVal pstrTime As String) As Integer
        ' The order of checks matters: "sec" is tested first, then a colon, then plain minutes.
        ' "1:30 min" gives 1 * 60 + 30 = 90, "2 min" gives 120, and "1:5 min" gives 65. Text in
        ' any other form makes CInt throw.
        If pstrTime.Contains("sec") Then
            Return CInt(pstrTime.Replace(" sec", "").Trim())
        ElseIf pstrTime.Contains(":") Then
            Dim lintMinutes As Integer
            Dim lintSeconds As Integer
            Dim lstrTimeArray() As String = pstrTime.Split(New Char() {CChar(":")})
            lintMinutes = CInt(lstrTimeArray(0))
            lintSeconds = (CInt(lstrTimeArray(1).Replace(" min", "").Trim()))
            Return ((lintMinutes) * 60) + (lintSeconds)
        Else
            Return (CInt(pstrTime.Replace(" min", "").Trim())) * 60
        End If
    End Function
End Class
