' Loads one saved user alert and its live detail rows from the local SQLite store into a delimited
' record string, then copies values from a parsed record into the form's controls and checks the
' price-type inputs. GetAlertDetails writes records separated by "~", with fields separated by
' "|": a prefix, an alert header, one alert record, a child count, a detail header and one record
' per detail. FillControlsWithValues fills the alert controls by treating each control name, minus
' its three-character prefix, as a field name. FillControlsWithPriceTypeDetails ticks the
' price-type checkboxes and fills the controls that belong to them. ValidatePriceTypeDetails then
' checks those controls, and mobjControlNames links these price-type steps by mapping a detail
' index to a stripped checkbox name.
Imports RecordSplitter
Imports Finisar.SQLite
Imports Infrastructure
Imports Utilities

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Gets the User Alerts information 
    ''' </summary>
    Private Function GetAlertDetails() As String

        ' lngId starts at 0 and holds the alert id already written. The query returns a single
        ' UAID, so the alert block runs once, on the first row. If that UAID were 0, the
        ' comparison would never differ, and neither the alert record nor the detail header would
        ' be written.
        Dim lngId As Integer
        Dim lsdaUserAlert As SQLiteDataAdapter
        Dim dstUserAlert As DataSet
        Dim lcmdUserAlert As SQLiteCommand
        Dim lrowUserAlert As DataRow
        Dim lsbAlertsBean As System.Text.StringBuilder
        Dim lsbAlertDetailsBean As System.Text.StringBuilder

        ' The shared alert connection stays locked while the command is created, run and disposed,
        ' so only one thread at a time uses it here. The lock is also released on the Return from
        ' inside Try.
        SyncLock modMDI.gobjUserAlertConnection
            lsdaUserAlert = Nothing
            dstUserAlert = New DataSet
            lcmdUserAlert = modMDI.gobjUserAlertConnection.CreateCommand()
            lsbAlertsBean = New System.Text.StringBuilder()
            lsbAlertDetailsBean = New System.Text.StringBuilder()
            Try
                'Set the CommandText property of the command object to the desired select query
                lcmdUserAlert.CommandType = CommandType.Text
                ' Appending || '' makes SQLite return UAStrikePrice as text. The inner join gives
                ' one row per live detail of live alert mlngId, so an alert with no live details
                ' returns no rows. Ordering by UADValue sets the order of the detail records in
                ' the output. mlngId is concatenated into the SQL text.
                lcmdUserAlert.CommandText = " SELECT UAID,UAUSID,UAEXID,UASegmentId,UAToken,UANSEToken,UABSEToken,UASymbol,UASeries,UAInstrumentName,UAExpiryDate,UAStrikePrice|| '' as UAStrikePrice,UAOptionType,UAIndexName,UACount,UAValidUpto,UAInterval,UAREMARKS, " & _
                                             " UADID,UADPriceType,UADType,UADValueType,UADValue,UADCount,UADLastHitTime " & _
                                             " FROM UserAlerts Join UserAlertDetail ON UAID = UADUAID " & _
                                             " Where UAID = " & mlngId & " and UAROWSTATE >0 AND UADROWSTATE > 0 order by UADValue"

                'Create a new SQliteDataAdapter for the UserAlerts
                lsdaUserAlert = New SQLiteDataAdapter(lcmdUserAlert)
                ' Fill puts the joined rows into Tables(0), which the loop below reads.
                lsdaUserAlert.Fill(dstUserAlert)

                '**Build the UserAlerts string
                lsbAlertsBean.Append("0||~1~")
                ' There are 28 header names, and the alert record written below must supply 28
                ' fields in the same order. UAActive and the audit columns are not selected; they
                ' are written as constants or left empty.
                lsbAlertsBean.Append("UAID|UAUSID|UAEXID|UASegmentId|UAToken|UANSEToken|UABSEToken|UASymbol|UASeries|UAInstrumentName|UAExpiryDate|UAStrikePrice|UAOptionType|UAIndexName|UACount|UAValidUpto|UAInterval|UAActive|UAREMARKS|" & _
                                     "UACreatedBy|UACreatedAt|UALastUpdatedAt|UALastUpdatedBy|UAFIELD1|UAFIELD2|UAFIELD3|UAFIELD4|UAROWSTATE")
                ' With zero rows, the result ends after this separator: it holds the prefix and
                ' the alert header, with no alert record, count or detail header.
                lsbAlertsBean.Append("~")

                '**Build The UserAlertDetails string
                For lintCounter As Integer = 0 To dstUserAlert.Tables(0).Rows.Count - 1

                    lrowUserAlert = dstUserAlert.Tables(0).Rows(lintCounter)

                    ' The detail header is written without a trailing separator. This leading "~"
                    ' closes it, or the previous detail, so the details come out as
                    ' "header~detail1~detail2".
                    lsbAlertDetailsBean.Append("~")
                    If lngId <> lrowUserAlert("UAID") Then

                        lngId = lrowUserAlert("UAID")
                        lsbAlertsBean.Append(lngId)             'Id
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append(lrowUserAlert("UAUSID"))
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append(lrowUserAlert("UAEXID"))
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append(lrowUserAlert("UASegmentId"))
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append(lrowUserAlert("UAToken"))
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append(LocalDbUtility.GetFormattedValue(lrowUserAlert("UANSEToken"), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing))
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append(LocalDbUtility.GetFormattedValue(lrowUserAlert("UABSEToken"), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing))
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append(LocalDbUtility.GetStringValue(lrowUserAlert("UASymbol")))
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append(LocalDbUtility.GetStringValue(lrowUserAlert("UASeries")))
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append(LocalDbUtility.GetStringValue(lrowUserAlert("UAInstrumentName")))
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append(LocalDbUtility.GetStringValue(lrowUserAlert("UAExpiryDate")))
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append(LocalDbUtility.GetStringValue(lrowUserAlert("UAStrikePrice")))
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append(LocalDbUtility.GetStringValue(lrowUserAlert("UAOptionType")))
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append(LocalDbUtility.GetStringValue(lrowUserAlert("UAIndexName")))
                        lsbAlertsBean.Append("|")
                        ' UACount, UAValidUpto and UAInterval are appended as raw column values
                        ' through Append(Object), so a DBNull appends as empty text.
                        lsbAlertsBean.Append(lrowUserAlert("UACount"))
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append(lrowUserAlert("UAValidUpto"))
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append(lrowUserAlert("UAInterval"))
                        lsbAlertsBean.Append("|")
                        ' UAActive and UAROWSTATE are written as 1, and UACreatedBy as "1",
                        ' whatever is stored. The empty audit and spare fields keep their "|"
                        ' separators so the field count still matches the header.
                        lsbAlertsBean.Append(1)     'UAActive
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append(LocalDbUtility.GetStringValue(lrowUserAlert("UAREMARKS")))
                        lsbAlertsBean.Append("|")

                        lsbAlertsBean.Append("1")   'UACreatedBy
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append("")    'UACreatedAt
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append("")    'UALastUpdatedAt
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append("")    'UALastUpdatedBy
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append("")    'UAFIELD1
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append("")    'UAFIELD2
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append("")    'UAFIELD3
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append("")    'UAFIELD4
                        lsbAlertsBean.Append("|")
                        lsbAlertsBean.Append("1")   'UAROWSTATE
                        lsbAlertsBean.Append("~")

                        ' The child count is the total number of rows. Every row belongs to the
                        ' same alert, so it equals the number of detail records; three live
                        ' details give "3".
                        lsbAlertsBean.Append(dstUserAlert.Tables(0).Rows.Count)    'NoOfChildren
                        lsbAlertsBean.Append("~")


                        ' There are 17 detail header names, and each detail record below must
                        ' produce 17 fields.
                        lsbAlertsBean.Append("UADID|UADUAID|UADPriceType|UADType|UADValueType|UADValue|UADCount|UADLastSentTime|UADCreatedBy|UADCreatedAt|UADLastUpdatedBy|UADLastUpdatedAt|UADFIELD1|UADFIELD2|UADFIELD3|UADFIELD4|UADROWSTATE")

                    End If
                    'UserAlertDetail

                    lsbAlertDetailsBean.Append(lrowUserAlert("UADID"))  'Id
                    ' The first eight values, UADID through UADLastHitTime, are each followed by
                    ' "|". Nine empty fields joined by eight "|" come after them, giving 17
                    ' fields.
                    lsbAlertDetailsBean.Append("|")
                    lsbAlertDetailsBean.Append(lrowUserAlert("UAID"))
                    lsbAlertDetailsBean.Append("|")
                    lsbAlertDetailsBean.Append(lrowUserAlert("UADPriceType"))
                    lsbAlertDetailsBean.Append("|")
                    lsbAlertDetailsBean.Append(lrowUserAlert("UADType"))
                    lsbAlertDetailsBean.Append("|")
                    lsbAlertDetailsBean.Append(lrowUserAlert("UADValueType"))
                    lsbAlertDetailsBean.Append("|")
                    lsbAlertDetailsBean.Append(lrowUserAlert("UADValue"))
                    lsbAlertDetailsBean.Append("|")
                    lsbAlertDetailsBean.Append(lrowUserAlert("UADCount"))
                    lsbAlertDetailsBean.Append("|")
                    ' UADLastHitTime fills the position the header names UADLastSentTime.
                    lsbAlertDetailsBean.Append(lrowUserAlert("UADLastHitTime"))
                    lsbAlertDetailsBean.Append("|")

                    ' These nine empty fields cover UADCreatedBy through UADROWSTATE. Unlike the
                    ' alert record, the detail row state is left empty.
                    lsbAlertDetailsBean.Append("")
                    lsbAlertDetailsBean.Append("|")
                    lsbAlertDetailsBean.Append("")
                    lsbAlertDetailsBean.Append("|")
                    lsbAlertDetailsBean.Append("")
                    lsbAlertDetailsBean.Append("|")
                    lsbAlertDetailsBean.Append("")
                    lsbAlertDetailsBean.Append("|")
                    lsbAlertDetailsBean.Append("")
                    lsbAlertDetailsBean.Append("|")
                    lsbAlertDetailsBean.Append("")
                    lsbAlertDetailsBean.Append("|")
                    lsbAlertDetailsBean.Append("")
                    lsbAlertDetailsBean.Append("|")
                    lsbAlertDetailsBean.Append("")
                    lsbAlertDetailsBean.Append("|")
                    lsbAlertDetailsBean.Append("")
                Next
                ' For two details, the result is "0||~1~<alert header>~<alert
                ' record>~<count>~<detail header>~<detail 1>~<detail 2>". Finally runs before the
                ' value is returned.
                Return lsbAlertsBean.ToString & lsbAlertDetailsBean.ToString

            Catch ex As Exception
                ' After a failure, the message is logged and control falls through to return an
                ' empty string, so empty means the build failed.
                Logger.WriteLog("Error in GetAlertDetails." & ex.Message)
            Finally
                If (lsdaUserAlert IsNot Nothing) Then
                    lsdaUserAlert.Dispose()
                    lsdaUserAlert = Nothing
                End If
                If (lcmdUserAlert IsNot Nothing) Then
                    lcmdUserAlert.Dispose()
                    lcmdUserAlert = Nothing
                End If
                ' The DataSet is not disposed; only its reference is cleared.
                If (dstUserAlert IsNot Nothing) Then
                    dstUserAlert = Nothing
                End If
            End Try

            ' This line is reached only when the Try block threw.
            Return ""
        End SyncLock

    End Function

    ''' <summary>
    ''' Marks and fills the price-type controls from the detail records. It runs a first pass that
    ''' matches checkboxes by Tag, and a second pass that fills the controls whose names start with
    ''' each matched checkbox's stripped name.
    ''' </summary>
    Private Sub FillControlsWithPriceTypeDetails(ByVal pobjControl As Control)

        Dim lintTotalCount As Integer
        Dim lstrPriceTypeCode As String
        Dim lstrControlText As String
        Dim lastrCount As String

        ' The offsets follow the order GetAlertDetails writes: the child count is field 0 of the
        ' record after ROW_DATA_START, the detail header is at +2, and detail i is at +3+i.
        lintTotalCount = mobjRecordHelper.getField(Constants.General.ROW_DATA_START + 1, 0)
        ' Both tables are rebuilt on every call and keyed by detail index. mobjAssignedPriceTypes
        ' gets an entry for every detail, so its Count bounds the second pass.
        mobjControlNames = New Hashtable
        mobjAssignedPriceTypes = New Hashtable

        For lintCounter As Integer = 0 To lintTotalCount - 1

            ' Field names are looked up against the detail header record at ROW_DATA_START + 2.
            lstrPriceTypeCode = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + lintCounter, Constants.UserAlertDetailBean.f_PriceType, Constants.General.ROW_DATA_START + 2)
            lastrCount = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + lintCounter, Constants.UserAlertDetailBean.f_Count, Constants.General.ROW_DATA_START + 2)
            mobjAssignedPriceTypes.Add(lintCounter, modMDI.GetPriceTypeName(lstrPriceTypeCode))

            For Each lctlControl As Control In pobjControl.Controls

                Try
                    If lctlControl.GetType().ToString = Constants.General.TYPE_CHECK_BOX Then


                        If lctlControl.Tag IsNot Nothing Then
                            ' A checkbox matches when its Tag equals the price-type name for the
                            ' stored code, ignoring case. The type test above compares full
                            ' type-name strings, so subclasses of CheckBox are not matched.
                            If lctlControl.Tag.ToString.ToUpper.Equals(modMDI.GetPriceTypeName(lstrPriceTypeCode).ToUpper) Then

                                CType(lctlControl, CheckBox).Checked = True
                                ' The stored name drops the checkbox's three-character prefix and
                                ' is used below to find that price type's other controls. A second
                                ' checkbox with the same Tag is still checked, but Add throws on
                                ' the repeated index and the error is logged, so only the first
                                ' checkbox is recorded.
                                mobjControlNames.Add(lintCounter, CType(lctlControl, CheckBox).Name.Substring(3))

                                If lastrCount <> "" Then
                                    If lastrCount > 0 Then

                                    End If
                                End If

                            End If
                        End If

                    End If

                Catch ex As Exception

                    ' A failure is logged, and the scan moves on to the next control and detail.
                    Logger.WriteLog(ex.Message)

                End Try

            Next

        Next


        For Each lctlControl As Control In pobjControl.Controls

            For lintCount As Integer = 0 To mobjAssignedPriceTypes.Count - 1

                ' Detail indexes with no matched checkbox are skipped, so their controls stay
                ' untouched.
                If mobjControlNames.ContainsKey(lintCount) Then
                    ' Matching uses StartsWith, so any control whose stripped name begins with the
                    ' recorded name is filled from that detail. Substring(3) needs every control
                    ' name here to have at least three characters, and no handler surrounds this
                    ' pass.
                    If lctlControl.Name.Substring(3).StartsWith(mobjControlNames.Item(lintCount)) Then

                        If lctlControl.GetType().ToString = Constants.General.TYPE_TEXT_BOX Then
                            lstrControlText = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + lintCount, Constants.UserAlertDetailBean.f_Value, Constants.General.ROW_DATA_START + 2)

                            If lstrControlText IsNot Nothing AndAlso lstrControlText <> "" Then
                                If CType(lctlControl, TextBox).Tag IsNot Nothing Then
                                    If CType(lctlControl, TextBox).Tag = Constants.General.AMOUNT_TAG Then
                                        ' Stored amounts and percentages are scaled, and dividing
                                        ' by the matching factor gives the display value; a stored
                                        ' 2550 with a factor of 100 shows as 25.5.
                                        lstrControlText = CStr(CDbl(lstrControlText) / Constants.General.AMOUNT_FACTOR)
                                    ElseIf CType(lctlControl, TextBox).Tag = Constants.General.PERCENTAGE_TAG Then
                                        lstrControlText = CStr(CDbl(lstrControlText) / Constants.General.PERCENTAGE_FACTOR)
                                    End If
                                End If
                            Else

                                lstrControlText = ""

                            End If

                            If mobjControlNames.Item(lintCount).ToString = "TradeVolume" Then
                                ' For TradeVolume, the text is parsed as Int32 and divided by
                                ' AMOUNT_FACTOR. VB "/" gives a Double, so 500000 with a factor of
                                ' 100 shows as 5000.
                                CType(lctlControl, TextBox).Text = Convert.ToString(Convert.ToInt32(lstrControlText) / CLng(Constants.General.AMOUNT_FACTOR))
                            Else
                                CType(lctlControl, TextBox).Text = lstrControlText
                            End If

                        End If
                        If lctlControl.GetType().ToString = Constants.General.TYPE_COMBO_BOX Then

                            ' The combo text is set to the name GetTypeValue returns for the
                            ' stored f_Type code, rather than setting SelectedIndex.
                            CType(lctlControl, ComboBox).Text = modMDI.GetTypeValue(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + lintCount, Constants.UserAlertDetailBean.f_Type, Constants.General.ROW_DATA_START + 2))

                        End If
                        If lctlControl.GetType().ToString = Constants.General.TYPE_RADIO_BUTTON Then

                            lstrControlText = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + lintCount, Constants.UserAlertDetailBean.f_ValueType, Constants.General.ROW_DATA_START + 2)
                            ' A radio button is checked when its Tag equals the value-type name
                            ' for the stored f_ValueType code, compared in upper case.
                            If CType(lctlControl, RadioButton).Tag.ToString.ToUpper = modMDI.GetValueType(lstrControlText).ToString.ToUpper Then

                                CType(lctlControl, RadioButton).Checked = True

                            End If

                        End If

                        If lctlControl.GetType().ToString = Constants.General.TYPE_PANEL Then
                            ' A matching panel is searched one level deep for radio buttons, using
                            ' the same Tag rule.
                            For Each lctlMoneyType As Control In lctlControl.Controls
                                If lctlMoneyType.GetType().ToString = Constants.General.TYPE_RADIO_BUTTON Then
                                    lstrControlText = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + lintCount, Constants.UserAlertDetailBean.f_ValueType, Constants.General.ROW_DATA_START + 2)
                                    If CType(lctlMoneyType, RadioButton).Tag.ToString.ToUpper = modMDI.GetValueType(lstrControlText).ToString.ToUpper Then

                                        CType(lctlMoneyType, RadioButton).Checked = True

                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        Next


    End Sub

    ''' <summary>
    ''' Returns an empty string when the selected price types are complete. Otherwise it returns the
    ''' first message and gives focus to the control that failed.
    ''' </summary>
    Public Function ValidatePriceTypeDetails(ByVal pobjControl As Control) As String

        ' The code below reads mobjControlNames as this call leaves it.
        GetSelectedPriceItems(pobjControl)

        If mobjControlNames.Count = 0 Then

            ' No recorded names means no price type is selected.
            Return "Please Select Any PriceType"

        Else

            For Each lctlControl As Control In pobjControl.Controls

                For lintCount As Integer = 0 To mobjControlNames.Count - 1

                    ' Item(lintCount) expects keys 0 to Count-1 with no gaps. A missing key
                    ' returns Nothing, and ToString on it throws.
                    If lctlControl.Name.Substring(3).StartsWith(mobjControlNames.Item(lintCount).ToString) Then

                        If lctlControl.GetType().ToString = Constants.General.TYPE_TEXT_BOX Then

                            ' Only text boxes and combos are checked, and the first failure in
                            ' Controls order ends the search.
                            If CType(lctlControl, TextBox).Text = "" Then

                                CType(lctlControl, TextBox).Focus()
                                Return "Please Enter a value for the Selected PriceType"

                            End If

                        End If
                        If lctlControl.GetType().ToString = Constants.General.TYPE_COMBO_BOX Then

                            ' A combo fails if nothing is selected or if its text is empty.
                            If CType(lctlControl, ComboBox).SelectedIndex = -1 OrElse CType(lctlControl, ComboBox).Text = "" Then

                                CType(lctlControl, ComboBox).Focus()
                                Return "Please Select the Type for the Selected PriceType "

                            End If

                        End If

                    End If

                Next

            Next

            Return ""

        End If

    End Function

    ''' <summary>
    ''' Fills the alert controls from the alert record at ROW_DATA_START and recurses into panels.
    ''' It then sets the contract selector for non-index alerts whose segment is not
    ''' MKT_EQUITY_VALUE or MKT_EGR_VALUE.
    ''' </summary>
    Private Sub FillControlsWithValues(ByVal pobjControlCollection As Control.ControlCollection)

        Dim lstrControlText As String
        Dim lstrIndexToken As String
        ' lstrControlName holds the segment display name once the segment combo has been visited.
        ' It is local to each call, so it only links exchange and segment combos in the same
        ' container.
        Dim lstrControlName As String = ""

        For Each lctlControl As Control In pobjControlCollection

            Try
                If lctlControl.GetType().ToString = Constants.General.TYPE_AUTOCOMPLETE_TEXT_BOX Then

                    ' The control name minus its three-character prefix is the field name; for
                    ' example, cboUAEXID reads field UAEXID.
                    lstrControlText = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lctlControl.Name.ToString.Substring(3))
                    lctlControl.Text = lstrControlText

                ElseIf lctlControl.GetType().ToString = Constants.General.TYPE_TEXT_BOX Then

                    lstrControlText = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lctlControl.Name.ToString.Substring(3))

                    If lstrControlText IsNot Nothing AndAlso lstrControlText <> "" Then
                        If CType(lctlControl, TextBox).Tag = Constants.General.AMOUNT_TAG Then
                            ' This applies the same tag-based scaling as the price-type text
                            ' boxes, after trimming the text before CDbl.
                            lstrControlText = CStr(CDbl(lstrControlText.Trim) / Constants.General.AMOUNT_FACTOR)
                        ElseIf CType(lctlControl, TextBox).Tag = Constants.General.PERCENTAGE_TAG Then
                            lstrControlText = CStr(CDbl(lstrControlText.Trim) / Constants.General.PERCENTAGE_FACTOR)
                        End If
                    Else
                        lstrControlText = ""
                    End If

                    lctlControl.Text = lstrControlText

                ElseIf lctlControl.GetType().ToString.ToUpper = "System.Windows.Forms.RichTextBox".ToUpper Then

                    ' A RichTextBox is recognised by its type name, ignoring case, and gets the
                    ' field text unchanged.
                    lstrControlText = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lctlControl.Name.ToString.Substring(3))
                    lctlControl.Text = lstrControlText

                ElseIf lctlControl.GetType().ToString = Constants.General.TYPE_COMBO_BOX Then

                    lstrControlText = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lctlControl.Name.ToString.Substring(3))
                    If lctlControl.Name.ToUpper.ToString = "CBOUAEXID" Then
                        ' If the segment combo was visited before this one, its text is applied
                        ' again after the exchange is set. Either visiting order therefore ends
                        ' with the segment text applied.
                        modMDI.gobjUtilityEMS.SetExchangeId(cboUAEXID, lstrControlText)
                        If lstrControlName <> "" Then
                            cboUASegmentId.Text = lstrControlName
                        End If
                    End If

                    If lctlControl.Name.ToUpper.ToString = "CBOUASEGMENTID" Then
                        ' The stored segment code is converted to its market display string before
                        ' it is shown.
                        lstrControlName = modMDI.gobjUtilityEMS.GetMarketString(lstrControlText)
                        cboUASegmentId.Text = lstrControlName
                    End If
                    If lctlControl.Name.ToUpper.ToString = "CBOUAINDEXNAME" Then
                        lstrControlText = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lctlControl.Name.ToString.Substring(3))
                        If lstrControlText <> "" Then
                            lstrIndexToken = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, "UAToken")
                            lctlControl.Visible = True

                            cboUAIndexName.Items.Clear()
                            ' For an index alert, the combo is made visible and its items are
                            ' replaced by one IndexItem pairing UAToken with the stored index
                            ' name, which is then selected.
                            cboUAIndexName.Items.Add(New IndexItem(lstrIndexToken, lstrControlText))
                            cboUAIndexName.SelectedIndex = 0

                        Else

                            ' This empty text is what the check after the loop tests to decide
                            ' whether to fill the contract selector.
                            cboUAIndexName.Text = ""

                        End If

                    End If
                    If lctlControl.Name.ToUpper.ToString = "CBOUAINTERVAL" Then

                        lstrControlText = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lctlControl.Name.ToString.Substring(3))
                        For lintCounter As Integer = 0 To cboUAInterval.Items.Count - 1

                            ' Each item's text goes through IntervalItems.GetTime and is compared
                            ' with the stored value. The first match is selected; if none matches,
                            ' the selection is left unchanged.
                            If IntervalItems.GetTime(CType(cboUAInterval.Items.Item(lintCounter), IntervalItems).ToString()) = lstrControlText Then

                                cboUAInterval.SelectedItem = cboUAInterval.Items.Item(lintCounter)
                                Exit For

                            End If

                        Next

                    End If

                ElseIf lctlControl.GetType().ToString = Constants.General.TYPE_DATE_TIME_PICKER Then

                    ' The field is named by whichever date picker is reached, but the value always
                    ' goes into dtpUAValidUpto. Text that Date.Parse cannot read throws and is
                    ' caught below.
                    dtpUAValidUpto.Value = Date.Parse(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lctlControl.Name.ToString.Substring(3)))

                ElseIf lctlControl.GetType().ToString = Constants.General.TYPE_PANEL Then
                    ' The two alert panels are skipped. Any other panel is filled by the same
                    ' rules through recursion.
                    If lctlControl.Name.ToUpper = "PNLINDEXALERT" OrElse lctlControl.Name.ToUpper = "PNLSECURITYALERT" Then
                        'DO NOTHING
                    Else
                        FillControlsWithValues(lctlControl.Controls)
                    End If

                End If

            Catch ex As Exception

                ' A control that fails is logged, and the remaining controls are still filled.
                Logger.WriteLog(ex.Message)

            End Try

        Next

        ' This block runs at the end of every call, including recursive ones.
        If cboUAIndexName.Text = "" Then

            If (mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_SegmentId) <> Constants.General.MKT_EQUITY_VALUE AndAlso mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_SegmentId) <> Constants.General.MKT_EGR_VALUE) Then
                ctlContractSelector.SetExchangeMarket(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_ExId), mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_SegmentId), "")
                ctlContractSelector.InstrumentName = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_InstrumentName)
                ctlContractSelector.Symbol = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_Symbol)
                ' The stored expiry is converted with CLng and passed with the exchange and
                ' segment to get the string form the selector takes.
                ctlContractSelector.ExpiryDate = modMDI.gobjUtilityScript.GetStringExpiryDate(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_ExId), CLng(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_ExpiryDate)), mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_SegmentId))
                ctlContractSelector.DisplayStrikePrice = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_StrikePrice)
                ctlContractSelector.OptionType = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_OptionType)
                ' PopulateCurrentToken is called after every contract property has been assigned.
                ctlContractSelector.PopulateCurrentToken()
                ' The symbol and series text boxes, filled in the loop from the record, are
                ' cleared for contracts shown through the selector.
                txtUASymbol.Text = ""
                txtUASeries.Text = ""

            End If

        End If

    End Sub

End Class
