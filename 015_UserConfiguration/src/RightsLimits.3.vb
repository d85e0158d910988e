' Part of the RightsLimits user control that moves one rights/limits entry between the screen and
' row ROW_DATA_START of mobjRecordHelper. It also checks the entered fields against a table of
' allowed patterns, and converts the permission check boxes to and from a bitmask.
' FillValuesFromControls and MakeDataString share a naming rule: a record field name is the
' control name minus its three-character prefix, so renaming a control renames its field.
' FillFromUserControl copies contract details from ctlContractSelector into text boxes, and
' FillintoUserControl copies them back. Between them, expiry dates switch between a long numeric
' form and the selector's string form.
Imports Constants
Imports Constants.General
Imports RecordSplitter
Imports Utilities
Imports modGeneralUtility
Imports GUI
Partial Public Class RightsLimits
    Inherits cmpUserControl
#Region "Properties Block Starts"
    ''' <summary>
    ''' Reads and writes mlngId directly, with no validation.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngId
        End Get
        Set(ByVal Value As Long)
            mlngId = Value
        End Set
    End Property

#End Region
#Region " methods of RightsLimits"

    ''' <summary>
    ''' Writes every editable top-level control, plus text boxes one panel deep, into the record
    ''' row. It then sets the permission mask, the default/specific type and the user level, which
    ''' do not come from named fields.
    ''' </summary>
    Private Sub FillValuesFromControls()

        ' Types are matched by exact type name, so a control subclassed from TextBox, ComboBox and
        ' so on is skipped.
        For Each lobjControl As Control In Me.Controls
            ' This runs on every pass of the loop, so RLSeries ends up holding the trimmed series
            ' text whenever that text is non-blank.
            If txtRLSeries.Text.Trim <> "" Then
                mobjRecordHelper.setFieldByName(ROW_DATA_START, "RLSeries", txtRLSeries.Text.Trim)
            End If

            If lobjControl.GetType.ToString() = TYPE_TEXT_BOX Then
                ' Amount-tagged text is stored multiplied by AMOUNT_FACTOR, so 12.5 is stored as
                ' 12.5 times the factor. A blank stays blank rather than becoming zero, and
                ' non-numeric text makes CDbl throw.
                If CStr(lobjControl.Tag) = AMOUNT_TAG Then
                    If lobjControl.Text.Trim.Length > 0 Then
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), CDbl(lobjControl.Text.Trim) * AMOUNT_FACTOR)
                    Else
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), lobjControl.Text.Trim)
                    End If

                Else
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), lobjControl.Text.Trim)
                End If
            End If

            If lobjControl.GetType.ToString() = TYPE_DATE_TIME_PICKER Then
                ' Hidden pickers are skipped, leaving whatever value the record already held for
                ' that field.
                If lobjControl.Visible Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), CType(lobjControl, DateTimePicker).Value)
                End If
            End If

            If lobjControl.GetType.ToString() = TYPE_CHECK_BOX Then
                If CType(lobjControl, CheckBox).Checked Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), "Y")
                Else
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), "N")
                End If
            End If

            If lobjControl.GetType.ToString() = TYPE_COMBO_BOX Then
                If lobjControl.Name.ToString = "cboRLCommInstType" Then
                    If cboRLCommInstType.Text.Trim <> "" Then
                        ' Only the first three characters are stored, upper-cased, so a non-blank
                        ' entry must have at least three characters.
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), cboRLCommInstType.Text.Trim.Substring(0, 3).ToUpper)
                    End If
                End If

                If lobjControl.Name.ToString = "cboRLSegment" Then
                    If cboRLSegment.Text.Trim <> "" Then
                        ' The segment is stored as its position in Product, so the first entry
                        ' gives 0 and text not found in Product gives -1.
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), System.Array.IndexOf(Product, cboRLSegment.Text.Trim))
                    End If
                End If
                If lobjControl.Name.ToString = "cboRLExchange" Then
                    If cboRLExchange.Text.Trim <> "" Then
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), mobjUtilityEMS.GetExchangeId(cboRLExchange))
                    End If
                End If

                If lobjControl.Name.ToString = "cboRLMarket" Then
                    If cboRLMarket.Text.Trim <> "" Then
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), mobjUtilityEMS.GetMarketId(cboRLMarket))
                    End If

                End If

                If lobjControl.Name.ToString = "cboRLCategory" Then

                    ' Both "ALL" and blank leave the category field untouched, so only a specific
                    ' category is stored.
                    If cboRLCategory.Text.Trim <> "ALL" Then
                        If cboRLCategory.Text.Trim <> "" Then
                            mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), GetCategoryTypeId(cboRLCategory.Text.Trim))
                        End If
                    End If

                End If

                If Not mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3)) Is Nothing Then
                    If (mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3)).Trim.Length > 0) AndAlso (mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3)).Trim = "") Then
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), "")

                    End If

                End If
            End If

            ' Only text boxes directly inside a panel are read; other control types and deeper
            ' nesting are not visited.
            If lobjControl.GetType.ToString() = TYPE_PANEL Then

                For Each lobjPanelcontrol As Control In lobjControl.Controls

                    If lobjPanelcontrol.GetType.ToString() = TYPE_TEXT_BOX Then
                        If CStr(lobjPanelcontrol.Tag) = AMOUNT_TAG Then
                            If lobjPanelcontrol.Text.Trim.Length > 0 Then
                                ' Uses the same scaling as top-level amounts, but the result goes
                                ' through Decimal and the text is not trimmed first.
                                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjPanelcontrol.Name.ToString.Substring(3), CDec(CDbl(lobjPanelcontrol.Text) * AMOUNT_FACTOR))
                            Else
                                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjPanelcontrol.Name.ToString.Substring(3), lobjPanelcontrol.Text.Trim)
                            End If
                        Else
                            mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjPanelcontrol.Name.ToString.Substring(3), lobjPanelcontrol.Text.Trim)
                        End If

                    End If
                Next
            End If

            If lobjControl.GetType.ToString() = TYPE_LIST_BOX Then
                If lobjControl.Name.ToString() = "lbxRLOrderType" Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), GetOrderTypes(lbxRLOrderType))
                End If

            End If

        Next
        ' The mask covers only check boxes directly inside pnlRightsControls; see
        ' GetCheckedLimitsPercentage.
        mobjRecordHelper.setFieldByName(ROW_DATA_START, Constants.RightsLimits.RL_PERMISSIONS, GetCheckedLimitsPercentage(pnlRightsControls.Controls))

        If chkDefault.Checked Then
            mobjRecordHelper.setFieldByName(ROW_DATA_START, RightLimitBean.f_Type, "0")
        Else
            mobjRecordHelper.setFieldByName(ROW_DATA_START, RightLimitBean.f_Type, "1")
        End If

        ' If neither option is checked, UserLevel keeps its previous value.
        If optUser.Checked Then
            mobjRecordHelper.setFieldByName(ROW_DATA_START, RightLimitBean.f_UserLevel, "1")
        ElseIf optUserGroup.Checked Then
            mobjRecordHelper.setFieldByName(ROW_DATA_START, RightLimitBean.f_UserLevel, "2")
        End If


    End Sub

    ''' <summary>
    ''' Prepares the contract fields before saving, setting txtRLExpiryDate and filling blank market
    ''' or segment text. Every path returns True, so all of its effect lies in these side effects.
    ''' </summary>
    Private Function CheckSegmentSecurityContractValid() As Boolean
        Dim lstrMarket, lstrSegment As String
        lstrMarket = mobjUtilityEMS.GetMarketId(cboRLMarket)
        lstrSegment = CStr(System.Array.IndexOf(Product, cboRLSegment.Text.Trim))
        ' This is the derivative-style path: the market is not EGR, and the segment index or
        ' market is above the equity values.
        If (Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboRLMarket.Text)) <> Convert.ToInt32(MKT_EGR_VALUE) AndAlso (lstrSegment > SGT_EQUITY_VALUE OrElse lstrMarket > MKT_EQUITY_VALUE)) Then
            ' With an empty contract selection, the expiry is blanked and no further text is
            ' filled in.
            If (ctlContractSelector.InstrumentName = "" AndAlso ctlContractSelector.Symbol = "" AndAlso ctlContractSelector.ExpiryDate = "" AndAlso ctlContractSelector.DisplayStrikePrice = "" AndAlso ctlContractSelector.OptionType = "") Then
                txtRLExpiryDate.Text = ""
                Return True
            Else
                txtRLExpiryDate.Text = mobjUtilityScript.GetLongExpiryDateForScript(CInt(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text)), ctlContractSelector.ExpiryDate, mobjUtilityEMS.GetMarketId(cboRLMarket.Text))
            End If
        Else

            ' On the equity or EGR path, blank symbol and series end the method early.
            If (Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboRLMarket.Text)) = Convert.ToInt32(MKT_EGR_VALUE) OrElse lstrSegment = SGT_EQUITY_VALUE OrElse lstrMarket = MKT_EQUITY_VALUE) Then
                If ((txtRLSymbol.Text.Trim = "") And (txtRLSeries.Text.Trim = "")) Then
                    Return True
                End If
            End If
        End If

        If cboRLMarket.Text = "" Then
            ' A blank market is rebuilt from the segment index. Only indexes above 0 rewrite the
            ' segment text, so -1 and 0 leave it as it is.
            cboRLMarket.Text = mobjUtilityEMS.GetMarketString(mobjUtilityEMS.GetMarketId(lstrSegment))
        End If
        If CDbl(lstrSegment) > 0 Then
            cboRLSegment.Text = mobjUtilityEMS.GetSegmentString(lstrSegment)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Encodes which fields are filled as a 12-character Y/N string and accepts it only if it
    ''' matches an entry in the table for the current level exactly.
    ''' </summary>
    Private Function CheckValidCombination() As Boolean
        Dim intLevel As Integer
        Dim intCombination As Integer
        Dim strRightLimit As String
        ' Position 1 is Y if any identity field (login, back office, profile or PFID) has text.
        ' Positions 2 to 5 are Y when category, exchange, market or segment has a selection past
        ' its first item.
        If ((txtUSLOGINID.Text.Trim.Length > 0 Or txtUSBackOfficeId.Text.Trim.Length > 0 Or txtUSProfileId.Text.Trim.Length > 0 Or txtRLPFID.Text.Trim.Length > 0) = True) Then strRightLimit = "Y" Else strRightLimit = "N"
        If cboRLCategory.SelectedIndex > 0 Then strRightLimit = strRightLimit & "Y" Else strRightLimit = strRightLimit & "N"
        If cboRLExchange.SelectedIndex > 0 Then strRightLimit = strRightLimit & "Y" Else strRightLimit = strRightLimit & "N"
        If cboRLMarket.SelectedIndex > 0 Then strRightLimit = strRightLimit & "Y" Else strRightLimit = strRightLimit & "N"
        If cboRLSegment.SelectedIndex > 0 Then strRightLimit = strRightLimit & "Y" Else strRightLimit = strRightLimit & "N"

        ' Position 6 is always N. Positions 7 to 12 then follow: instrument, symbol, series,
        ' expiry, strike and option type. For example, a login plus exchange and market gives
        ' "YNYYNNNNNNNN".
        strRightLimit = strRightLimit & "N"

        If ctlContractSelector.InstrumentName.Trim.Length > 0 Then strRightLimit = strRightLimit & "Y" Else strRightLimit = strRightLimit & "N"
        If ctlContractSelector.Symbol.Trim.Length > 0 Or txtRLSymbol.Text.Trim.Length > 0 Then strRightLimit = strRightLimit & "Y" Else strRightLimit = strRightLimit & "N"
        If txtRLSeries.Text.Trim.Length > 0 Then strRightLimit = strRightLimit & "Y" Else strRightLimit = strRightLimit & "N"

        If ctlContractSelector.ExpiryDate.Trim.Length > 0 Then strRightLimit = strRightLimit & "Y" Else strRightLimit = strRightLimit & "N"
        If ctlContractSelector.DisplayStrikePrice.Trim.Length > 0 Then strRightLimit = strRightLimit & "Y" Else strRightLimit = strRightLimit & "N"
        If ctlContractSelector.OptionType.Trim.Length > 0 Then strRightLimit = strRightLimit & "Y" Else strRightLimit = strRightLimit & "N"

        ' Levels are 0 for a specific user, 1 for a specific group, 2 for a default user and 3 for
        ' a default group. With neither option checked, the level stays at 0.
        If chkDefault.Checked = True Then
            If optUser.Checked = True Then
                intLevel = 2
            ElseIf optUserGroup.Checked = True Then
                intLevel = 3
            End If
        Else
            If optUser.Checked = True Then
                intLevel = 0
            ElseIf optUserGroup.Checked = True Then
                intLevel = 1
            End If
        End If
        ' The comparison is exact and case-sensitive, so table entries must use upper-case Y/N in
        ' this same order.
        For intCombination = 0 To marrValidCombination(intLevel).Length - 1

            If marrValidCombination(intLevel)(intCombination) = strRightLimit Then

                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Shows a permission mask on the check boxes directly in pobjControls, where the check box
    ''' whose Tag is n stands for bit n. All boxes are cleared first, so boxes whose bit is not set
    ''' end up unchecked.
    ''' </summary>
    Private Shared Sub SetLimitsPercentage(ByRef pobjControls As ControlCollection, ByVal pintPermission As Integer)
        For Each lobjControl As Control In pobjControls
            If lobjControl.GetType.ToString() = TYPE_CHECK_BOX Then
                CType(lobjControl, CheckBox).Checked = False
            End If
        Next
        For Each lobjControl As Control In pobjControls
            If lobjControl.GetType.ToString() = TYPE_CHECK_BOX Then
                ' For example, a mask of 5 (binary 101) checks the boxes tagged 0 and 2. Every Tag
                ' must be numeric.
                If ((pintPermission And CLng(2 ^ CInt(lobjControl.Tag))) <> 0) Then
                    CType(lobjControl, CheckBox).Checked = True
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Performs the reverse of SetLimitsPercentage by adding 2^Tag for each checked box, so boxes
    ''' tagged 0 and 2 give 1 + 4 = 5. Tags must be distinct: two checked boxes tagged 1 add up to
    ''' 4, which reads back as tag 2.
    ''' </summary>
    Private Shared Function GetCheckedLimitsPercentage(ByRef pobjControls As ControlCollection) As Integer

        Dim intPermission As Integer = 0
        For Each lobjControl As Control In pobjControls
            If lobjControl.GetType.ToString = TYPE_CHECK_BOX Then
                If CType(lobjControl, CheckBox).Checked Then
                    intPermission += 2 ^ lobjControl.Tag
                End If

            End If
        Next

        If intPermission = 0 Then
            Return 0
        End If
        Return intPermission
    End Function

    ''' <summary>
    ''' Builds a layout string naming each data field in the order of Me.Controls, using the same
    ''' three-character-prefix rule as FillValuesFromControls. Panels are searched one level deep
    ''' for text and autocomplete boxes.
    ''' </summary>
    Private Function MakeDataString() As String
        Dim strAllControls As String = ""
        Dim strNumber As String = ""

        For Each lobjControl As Control In Me.Controls
            If lobjControl.GetType.ToString = TYPE_TEXT_BOX Or lobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER Or lobjControl.GetType.ToString = TYPE_GROUP_BOX Or lobjControl.GetType.ToString = TYPE_COMBO_BOX Or lobjControl.GetType.ToString = TYPE_LIST_BOX Then
                strAllControls = strAllControls & lobjControl.Name.ToString.Substring(3) & "|"

                strNumber = strNumber & "|"

            End If

            If lobjControl.GetType.ToString = TYPE_PANEL Then
                For Each lobjControlInPanel As Control In lobjControl.Controls
                    If lobjControlInPanel.GetType.ToString = TYPE_TEXT_BOX OrElse lobjControlInPanel.GetType.ToString = TYPE_AUTOCOMPLETE_TEXT_BOX Then
                        strAllControls = strAllControls & lobjControlInPanel.Name.ToString.Substring(3) & "|"

                        strNumber = strNumber & "|"

                    End If
                Next
            End If

        Next

        ' The second section adds one "|" per field so the two sections line up. For fields A and
        ' B the result is "0||~1|~A|B|~||".
        Return "0||~1|~" & strAllControls & "~" & strNumber
    End Function

    ''' <summary>
    ''' When the security panel is hidden, moves each lower block up into the slot of the block
    ''' above it. Each line reads a Top value before a later line overwrites it, so the order of
    ''' assignments matters. A second call while the panel stays hidden shifts the blocks again.
    ''' </summary>
    Private Sub ControlSpacing()
        'make spacing b/w control
        If pnlSecurity.Visible = False Then
            pnlRightsControls.Top = ctlContractSelector.Top
            ctlContractSelector.Top = pnlSymbolSeries.Top
            pnlSymbolSeries.Top = pnlSecurity.Top
            btnFindSymbol.Top = pnlSymbolSeries.Top
            btnSelectContract.Top = pnlSymbolSeries.Top
            btnClearContract.Top = pnlSymbolSeries.Top
        End If
    End Sub

    ''' <summary>
    ''' Copies the contract selector into the contract text boxes, choosing one of three cases from
    ''' the market and segment.
    ''' </summary>
    Private Sub FillFromUserControl()
        If (mobjUtilityEMS.GetMarketId(cboRLMarket.Text) <> MKT_EGR_VALUE AndAlso mobjUtilityEMS.GetMarketId(cboRLMarket.Text) > MKT_EQUITY_VALUE AndAlso System.Array.IndexOf(Product, cboRLSegment.Text) > 0) Then
            txtRLInstrumentName.Text = ctlContractSelector.InstrumentName
            ' A strike of "-1" from the selector is shown as blank.
            If ctlContractSelector.DisplayStrikePrice = "-1" Then
                txtRLStrikePrice.Text = ""
            Else
                txtRLStrikePrice.Text = ctlContractSelector.DisplayStrikePrice
            End If
            txtRLOptionType.Text = ctlContractSelector.OptionType
            txtRLSymbol.Text = ctlContractSelector.Symbol
            ' A contract chosen on this path carries no series, so any old series is cleared.
            txtRLSeries.Text = ""
            If ctlContractSelector.ExpiryDate.Trim.Length > 0 Then
                txtRLExpiryDate.Text = mobjUtilityScript.GetLongExpiryDateForScript(CInt(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text)), ctlContractSelector.ExpiryDate, mobjUtilityEMS.GetMarketId(cboRLMarket.Text))
            Else
                txtRLExpiryDate.Text = ""
            End If
        Else
            ' Same market test, but for the first Product entry. Here the expiry is converted even
            ' when empty, and "-1" results are blanked afterwards.
            If (mobjUtilityEMS.GetMarketId(cboRLMarket.Text) <> MKT_EGR_VALUE AndAlso mobjUtilityEMS.GetMarketId(cboRLMarket.Text) > MKT_EQUITY_VALUE AndAlso System.Array.IndexOf(Product, cboRLSegment.Text) = 0) Then
                txtRLInstrumentName.Text = ctlContractSelector.InstrumentName
                txtRLExpiryDate.Text = mobjUtilityScript.GetLongExpiryDateForScript(CInt(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text)), ctlContractSelector.ExpiryDate, mobjUtilityEMS.GetMarketId(cboRLMarket.Text))
                txtRLStrikePrice.Text = ctlContractSelector.DisplayStrikePrice
                txtRLOptionType.Text = ctlContractSelector.OptionType
                txtRLSymbol.Text = ctlContractSelector.Symbol

                If txtRLExpiryDate.Text = "-1" Then txtRLExpiryDate.Text = ""
                If txtRLStrikePrice.Text = "-1" Then txtRLStrikePrice.Text = ""
            Else
                ' For any other market or segment, the contract fields are cleared, while symbol
                ' and series keep their text.
                txtRLInstrumentName.Text = ""
                txtRLExpiryDate.Text = ""
                txtRLStrikePrice.Text = ""
                txtRLOptionType.Text = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies saved contract values back into ctlContractSelector. It reads the exchange and market
    ''' fields from the record and the contract details from the text boxes.
    ''' </summary>
    Private Sub FillintoUserControl()
        Dim lstrSegment As String = mobjRecordHelper.getFieldByName(ROW_DATA_START, RightLimitBean.f_Market)
        Dim lstrInstType As String = mobjRecordHelper.getFieldByName(ROW_DATA_START, RightLimitBean.f_Segment)
        Dim lstrMarket As String = mobjRecordHelper.getFieldByName(ROW_DATA_START, RightLimitBean.f_Exchange)

        ' lstrMarket holds the record's exchange field and lstrSegment holds its market field,
        ' passed in that order.
        ctlContractSelector.SetExchangeMarket(lstrMarket, lstrSegment, "")
        ctlContractSelector.InstrumentName = txtRLInstrumentName.Text
        ' Outside the equity market the symbol moves into the selector and the text box is
        ' emptied; for equity it stays in txtRLSymbol.
        If lstrSegment.ToUpper.Trim <> MKT_EQUITY_VALUE Then
            ctlContractSelector.Symbol = txtRLSymbol.Text
            txtRLSymbol.Text = ""
        End If
        If txtRLExpiryDate.Text.Trim.Length > 0 Then
            ' A non-blank expiry text must be the long numeric form written by
            ' GetLongExpiryDateForScript, or CLng throws.
            ctlContractSelector.ExpiryDate = mobjUtilityScript.GetStringExpiryDate(CInt(lstrMarket), CLng(txtRLExpiryDate.Text), lstrSegment)
        Else
            ctlContractSelector.ExpiryDate = ""
        End If

    End Sub

#End Region
End Class
