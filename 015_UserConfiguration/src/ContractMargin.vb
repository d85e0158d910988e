' Edits one contract margin record by copying values between the form's controls and the
' field-name record in mobjRecordHelper. Each control's field name is its name minus the first
' three characters, so txtCMValue maps to field CMValue. FillValuesFromControls writes the
' controls into the record, FillControlsWithValues reads them back, and FillintoUserControl passes
' the loaded values on to ctlContractSelector. Amount fields are multiplied by AMOUNT_FACTOR when
' saved and divided by it when loaded. MakeDataString builds a header string listing the same
' field names in control order, and setting ProfileId can switch the control into add mode.
Imports System.Windows.Forms

Partial Public Class ContractMargin
    Inherits GUI.cmpUserControl

#Region "Properties"
    ''' <summary>
    ''' Read-only access to btnSave, the button this control offers to callers as its accept button.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As Button
        Get
            Return btnSave
        End Get
    End Property

    ''' <summary>
    ''' Write-only: the form is kept in mobjGetControlParent and this property gives no way to read
    ''' it back.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal Value As Form)
            mobjGetControlParent = Value

        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
        End Set
    End Property

    Public Property CallingForm() As Object
        Get
            Return mobjCallingForm
        End Get
        Set(ByVal Value As Object)
            mobjCallingForm = Value
        End Set
    End Property

    Public Property ListContractMargin() As ListContractMargin
        Get
            Return mobjListContractMargin
        End Get
        Set(ByVal Value As ListContractMargin)
            mobjListContractMargin = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this property has a side effect that depends on order: ListContractMargin must
    ''' already be assigned for add mode to be entered.
    ''' </summary>
    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value
            ' Assigning Nothing only stores it and leaves mlngId and the current mode unchanged.
            If Not mstrProfileId Is Nothing Then
                If Not mobjListContractMargin Is Nothing Then
                    ' Add mode is entered only while the owning list reports ShowContractMargin;
                    ' otherwise the new id is simply stored.
                    If mobjListContractMargin.ShowContractMargin = True Then
                        ' mlngId is set before CheckMode runs, so CheckMode sees ADD_MODE when it
                        ' is called.
                        mlngId = Constants.General.ADD_MODE
                        CheckMode()
                    End If
                End If
            End If
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            Return mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            mblnProfileVisible = Value
        End Set
    End Property

    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseAcceptButton = Value
        End Set
    End Property

    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseCancelButton = Value
        End Set
    End Property
#End Region

    Private Sub InitializeComponent_Custom()
        Me.cboCMEXID.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboCMSegmentId.DropDownStyle = ComboBoxStyle.DropDownList

        Me.cboCMMarginType.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboCMSpecialMarginType.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboCMLienMarginType.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboCMFIELD3.DropDownStyle = ComboBoxStyle.DropDownList

        Me.txtCMValue.Tag = Constants.General.AMOUNT_TAG
        Me.txtCMSpecialValue.Tag = Constants.General.AMOUNT_TAG
        Me.txtCMLienValue.Tag = Constants.General.AMOUNT_TAG
        Me.txtCMStrikePrice.Tag = Constants.General.AMOUNT_OPTIONAL_TAG
        Me.txtCMFIELD1.Tag = Constants.General.AMOUNT_TAG

        Me.txtCMGroup.Text = "0"

        mobjFrmUserSearch = New Search.frmUserSearch
        mobjFrmProfileSearch = New Search.frmProfileSearch

        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        AddHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile

        FillUserProfileLevel(cboUserProfilelevel)

    End Sub

    ''' <summary>
    ''' Clears the SGId and CNID text boxes and puts the group back to "0", the same default
    ''' InitializeComponent_Custom gives txtCMGroup.
    ''' </summary>
    Private Sub FillDefaultValuesInControls()
        Me.txtCMSGId.Text = ""
        Me.txtCMCNID.Text = ""
        Me.txtCMGroup.Text = "0"
    End Sub

#Region "'Properties'"
    ''' <summary>
    ''' Id wraps mlngId; the getter uses CInt, which throws OverflowException if mlngId holds a
    ''' value outside the Integer range.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return CInt(mlngId)
        End Get
        Set(ByVal Value As Integer)
            mlngId = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Clears every supported control in the collection and walks down into group boxes and panels.
    ''' </summary>
    Private Sub ResetControls(ByRef pobjControl As System.Windows.Forms.Control.ControlCollection)
        Dim lobjControl As Control

        For Each lobjControl In pobjControl
            ' Types are matched by comparing the exact runtime type name with a constant, so a
            ' derived control type matches only if its full name equals the constant.
            If lobjControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                lobjControl.Text = ""
            End If

            If lobjControl.GetType.ToString = Constants.General.TYPE_AUTOCOMPLETE_TEXT_BOX Then
                lobjControl.Text = ""
            End If

            If lobjControl.GetType.ToString = Constants.General.TYPE_LIST_BOX Then
                CType(lobjControl, ListBox).ClearSelected()
            End If

            If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                CType(lobjControl, CheckBox).Checked = False
            End If

            If lobjControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                CType(lobjControl, ComboBox).SelectedIndex = -1
            End If

            If lobjControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Then
                ' Recursion reaches controls nested at any depth inside group boxes.
                ResetControls(lobjControl.Controls)
            End If

            If lobjControl.GetType.ToString = Constants.General.TYPE_PANEL Then
                ResetControls(lobjControl.Controls)
            End If
        Next

        ' These selector resets sit after the loop, so they run again at every level of recursion;
        ' the result is the same, only repeated.
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.ExpiryDate = ""
        Me.ctlContractSelector.DisplayStrikePrice = ""
        Me.ctlContractSelector.OptionType = ""

    End Sub

    ''' <summary>
    ''' Writes each control's value into the record field named by the control name minus its
    ''' three-character prefix. Amount text is scaled up by AMOUNT_FACTOR: "12.5" is stored as 12.5
    ''' × AMOUNT_FACTOR.
    ''' </summary>
    Private Sub FillValuesFromControls()
        Dim lstrData As String = ""
        Dim lobjControl As Control
        Dim lobjInternalControl As Control
        Dim lcmbControl As ComboBox
        Dim cmbCombo As GUI.cmpCombobox

        Dim objListBox As ListBox

        For Each lobjControl In Me.Controls
            If lobjControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                ' Amount and optional-amount tags are treated alike; text that is not a number
                ' makes the Double conversion throw InvalidCastException.
                If CType(lobjControl, TextBox).Tag = Constants.General.AMOUNT_TAG Or CType(lobjControl, TextBox).Tag = Constants.General.AMOUNT_OPTIONAL_TAG Then
                    If lobjControl.Text.Trim.Length > 0 Then
                        ' The Double product is turned into a string by implicit conversion when
                        ' it is assigned to lstrData.
                        lstrData = CType(lobjControl.Text.Trim, Double) * Constants.General.AMOUNT_FACTOR
                    Else
                        lstrData = ""
                    End If
                ElseIf CType(lobjControl, TextBox).Tag = Constants.General.PERCENTAGE_TAG Then
                    If lobjControl.Text.Trim.Length > 0 Then
                        lstrData = CType(lobjControl.Text.Trim, Double) * Constants.General.AMOUNT_FACTOR
                    Else
                        lstrData = ""
                    End If
                ElseIf CType(lobjControl, TextBox).Tag = "" Then
                    lstrData = lobjControl.Text.Trim
                End If

                ' Substring(3) needs a name of at least three characters and drops the prefix.
                mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.ToString.Substring(3), lstrData)
            End If

            ' Exchange, market and segment combos store the id returned by mobjUtilityEMS, not the
            ' visible text.
            If lobjControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                If lobjControl.Name.ToString = "cboCMSegmentId" Then
                    lstrData = mobjUtilityEMS.GetSegmentId(cboCMSegmentId)

                End If

                If lobjControl.Name.ToString = "cboCMEXID" Then
                    lstrData = mobjUtilityEMS.GetExchangeId(cboCMEXID)
                End If

                If lobjControl.Name.ToString = "cboCMMarketId" Then
                    lstrData = mobjUtilityEMS.GetMarketId(cboCMMarketId)
                End If

                If lobjControl.Name.ToString = "cboCMMarginType" _
            Or lobjControl.Name.ToString = "cboCMSpecialMarginType" _
            Or lobjControl.Name.ToString = "cboCMLienMarginType" _
            Or lobjControl.Name.ToString = "cboCMFIELD3" Then

                    ' The four margin-type combos are cast to GUI.cmpCombobox so GetMarginTypeId
                    ' can read their selected id.
                    cmbCombo = CType(lobjControl, GUI.cmpCombobox)
                    lstrData = GetMarginTypeId(cmbCombo)

                End If

                ' An id of zero or less, for example "0" or "-1", is saved as an empty field; a
                ' non-empty value that is not a number makes CDbl throw.
                If lstrData.Trim.Length > 0 AndAlso CDbl(lstrData.Trim) <= 0 Then
                    lstrData = ""
                End If

                mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.ToString.Substring(3), lstrData)
            End If

            ' Panel children are read one level deep only, unlike the recursive ResetControls.
            If lobjControl.GetType.ToString = Constants.General.TYPE_PANEL Then
                For Each lobjInternalControl In lobjControl.Controls
                    If lobjInternalControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then

                        If CType(lobjInternalControl.Tag, String) = Constants.General.AMOUNT_TAG Or CType(lobjInternalControl.Tag, String) = Constants.General.AMOUNT_OPTIONAL_TAG Then

                            If lobjInternalControl.Text.Trim.Length > 0 Then
                                ' Here the scaled Double is passed straight to setFieldByName
                                ' rather than through a string variable.
                                mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, lobjInternalControl.Name.ToString.Substring(3), CType(lobjInternalControl.Text.Trim, Double) * Constants.General.AMOUNT_FACTOR)
                            Else
                                mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, lobjInternalControl.Name.ToString.Substring(3), lobjInternalControl.Text.Trim)
                            End If

                        Else
                            mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, lobjInternalControl.Name.ToString.Substring(3), lobjInternalControl.Text.Trim)
                        End If
                    ElseIf lobjInternalControl.GetType.ToString = Constants.General.TYPE_AUTOCOMPLETE_TEXT_BOX Then
                        ' Auto-complete text is stored untrimmed, unlike the plain text boxes.
                        mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, lobjInternalControl.Name.ToString.Substring(3), lobjInternalControl.Text)
                    End If
                Next
            End If

            ' Only lbxCMOrderType is saved; any other list box is skipped.
            If lobjControl.GetType.ToString = Constants.General.TYPE_LIST_BOX Then
                If lobjControl.Name.ToString = "lbxCMOrderType" Then
                    mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.ToString.Substring(3), GetOrderTypes(lbxCMOrderType))
                End If
            End If
            If lobjControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER Then

                ' A hidden date picker is saved as an empty field. A visible one is saved with
                ' CStr, which formats the date using the current culture.
                If CType(lobjControl, DateTimePicker).Visible = True Then

                    mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.ToString.Substring(3), CStr(CType(lobjControl, System.Windows.Forms.DateTimePicker).Value))
                Else
                    mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.ToString.Substring(3), "")
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Passes the loaded exchange, market, instrument, expiry, strike and option values into
    ''' ctlContractSelector. The combos and text boxes must already be filled, for example by
    ''' FillControlsWithValues.
    ''' </summary>
    Private Sub FillintoUserControl()
        Dim lstrMarket As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ContractMarginBean.f_Market)
        Dim lstrExchange As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ContractMarginBean.f_ExId)

        ' The exchange and market ids are worked out from the combo texts, not from the record.
        Me.ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text), _
                                                                    mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text), "")
        Me.ctlContractSelector.InstrumentName = Me.txtCMInstrumentName.Text
        ' For any market other than equity, the symbol is moved into the selector and the text box
        ' is cleared. For equity, neither is changed.
        If (lstrMarket.ToUpper.Trim <> Constants.General.MKT_EQUITY_VALUE) Then
            Me.ctlContractSelector.Symbol = Me.txtCMSymbol.Text
            Me.txtCMSymbol.Text = ""
        End If
        Me.ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(lstrExchange)
        If Me.txtCMExpiryDate.Text.Trim.Length > 0 Then
            ' The stored expiry is numeric. CInt on the exchange and CLng on the expiry text throw
            ' if either is not a number, and the result is converted back into the selector's
            ' display string.
            Me.ctlContractSelector.ExpiryDate = mobjUtilityScript.GetStringExpiryDate(CInt(lstrExchange), CLng(Me.txtCMExpiryDate.Text), mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text))
        Else
            Me.ctlContractSelector.ExpiryDate = ""
        End If
        Me.ctlContractSelector.DisplayStrikePrice = Me.txtCMStrikePrice.Text
        Me.ctlContractSelector.OptionType = Me.txtCMOptionType.Text
    End Sub

    ''' <summary>
    ''' Loads the record into the controls in two passes. The first pass reads the combo ids and
    ''' selects the margin types. The combos are then set in the order exchange, market, segment.
    ''' The second pass fills the text boxes, panels, date pickers and the order-type list.
    ''' </summary>
    Private Sub FillControlsWithValues()
        Dim lobjControl As Control
        Dim lobjInternalControl As Control
        Dim lstrData As String = ""
        Dim lobjListBox As ComboBox
        Dim lstrExchangeId As String = ""
        Dim lstrMarketId As String = ""
        Dim lstrSegmentId As String = ""

        Dim lcmbCombo As GUI.cmpCombobox
        Dim lstrOrder As String
        Dim lstrMarginType As String
        Dim lobjTempListBox As ListBox

        For Each lobjControl In Me.Controls
            If lobjControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                lstrData = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3))
                If lobjControl.Name.ToString = "cboCMSegmentId" Then
                    lstrSegmentId = lstrData

                End If

                If lobjControl.Name.ToString = "cboCMEXID" Then
                    lstrExchangeId = lstrData
                End If

                If lobjControl.Name.ToString = "cboCMMarketId" Then
                    lstrMarketId = lstrData
                End If

                If lobjControl.Name.ToString = "cboCMMarginType" _
          Or lobjControl.Name.ToString = "cboCMSpecialMarginType" _
          Or lobjControl.Name.ToString = "cboCMLienMarginType" _
          Or lobjControl.Name.ToString = "cboCMFIELD3" Then

                    ' An empty FIELD3 falls back to MARGIN_TYPE_PERCENTAGE_VALUE; the other margin
                    ' combos get the stored value even when it is empty.
                    If lobjControl.Name.ToString = "cboCMFIELD3" AndAlso lstrData.Trim.Length = 0 Then

                        lcmbCombo = CType(lobjControl, GUI.cmpCombobox)
                        SetMarginTypeId(lcmbCombo, Constants.General.MARGIN_TYPE_PERCENTAGE_VALUE)
                    Else
                        lcmbCombo = CType(lobjControl, GUI.cmpCombobox)
                        SetMarginTypeId(lcmbCombo, lstrData)
                    End If

                End If

            End If
        Next

        ' The exchange is set before the market and the segment, and only the market and segment
        ' assignments are wrapped in mblnFillingOnEdit.
        mobjUtilityEMS.SetExchangeId(Me.cboCMEXID, lstrExchangeId)

        ' mblnFillingOnEdit is True only while SetMarketId and SetSegmentId run, and is reset to
        ' False straight after.
        mblnFillingOnEdit = True
        mobjUtilityEMS.SetMarketId(Me.cboCMMarketId, lstrMarketId)

        mobjUtilityEMS.SetSegmentId(cboCMSegmentId, lstrSegmentId)
        mblnFillingOnEdit = False

        For Each lobjControl In Me.Controls
            If lobjControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                lstrData = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3))
                ' This reverses the save scaling: a stored S is shown as S / AMOUNT_FACTOR, so a
                ' saved "12.5" comes back as 12.5, give or take floating-point digits.
                If lobjControl.Tag = Constants.General.AMOUNT_TAG Or lobjControl.Tag = Constants.General.AMOUNT_OPTIONAL_TAG Then
                    If lstrData.Trim <> "" Then
                        lobjControl.Text = CDbl(lstrData) / Constants.General.AMOUNT_FACTOR
                    Else
                        lobjControl.Text = ""
                    End If
                ElseIf lobjControl.Tag = Constants.General.PERCENTAGE_TAG Then
                    If lstrData.Trim <> "" Then
                        lobjControl.Text = CDbl(lstrData) / Constants.General.AMOUNT_FACTOR
                    Else
                        lobjControl.Text = ""
                    End If
                Else
                    ' Text boxes with any other tag are given the raw field value.
                    lobjControl.Text = lstrData
                End If
            End If

            If lobjControl.GetType.ToString = Constants.General.TYPE_PANEL Then
                For Each lobjInternalControl In lobjControl.Controls
                    If lobjInternalControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                        lstrData = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjInternalControl.Name.Substring(3))

                        If lobjInternalControl.Tag = Constants.General.AMOUNT_TAG Or lobjInternalControl.Tag = Constants.General.AMOUNT_OPTIONAL_TAG Then
                            If lstrData.Trim <> "" Then
                                ' The field is read again here instead of reusing lstrData; both
                                ' reads give the same value.
                                lobjInternalControl.Text = CDbl(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjInternalControl.Name.Substring(3))) / Constants.General.AMOUNT_FACTOR
                            Else
                                lobjInternalControl.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjInternalControl.Name.Substring(3))
                            End If
                        Else
                            lobjInternalControl.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjInternalControl.Name.Substring(3))
                        End If
                    ElseIf lobjInternalControl.GetType.ToString = Constants.General.TYPE_AUTOCOMPLETE_TEXT_BOX Then
                        lobjInternalControl.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjInternalControl.Name.Substring(3))
                    End If
                Next
            End If
            If lobjControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER Then

                ' An empty date field leaves the picker's current value as it is. A non-empty one
                ' is parsed with CType to Date, which relies on the same culture format that CStr
                ' used when saving.
                If mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.ToString.Substring(3)) <> "" Then

                    CType(lobjControl, DateTimePicker).Value = CType(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.ToString.Substring(3)), Date)
                End If
            End If

            If lobjControl.GetType.ToString = Constants.General.TYPE_LIST_BOX Then
                If lobjControl.Name.ToString = "lbxCMOrderType" Then

                    ' The order types are restored by SetOrderType, the counterpart of
                    ' GetOrderTypes used on save.
                    lstrOrder = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.ToString.Substring(3))
                    SetOrderType(lstrOrder, lbxCMOrderType)

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the header string "0||~1|~", then every field name followed by "|", then "~" and one
    ''' "|" per name. For example, controls txtCMValue and cboCMEXID give
    ''' "0||~1|~CMValue|CMEXID|~||".
    ''' </summary>
    Private Function MakeDataString() As String
        Dim lstrData As String = ""
        Dim lstrSearchData As String = ""
        Dim lobjControl As Control
        Dim lobjInternalControl As Control
        For Each lobjControl In Me.Controls
            ' Group boxes are listed here by name, although neither fill method reads or writes a
            ' field for them.
            If lobjControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX _
                        Or lobjControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER _
                        Or lobjControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX _
                        Or lobjControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX _
                        Or lobjControl.GetType.ToString = Constants.General.TYPE_LIST_BOX Then

                lstrData = lstrData & lobjControl.Name.ToString.Substring(3) & "|"
                lstrSearchData = lstrSearchData & "|"
            End If

            ' Panels add the fields of their direct text and auto-complete children, matching the
            ' panel handling in the fill methods.
            If lobjControl.GetType.ToString = Constants.General.TYPE_PANEL Then
                For Each lobjInternalControl In lobjControl.Controls
                    If lobjInternalControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX _
                        OrElse lobjInternalControl.GetType.ToString = Constants.General.TYPE_AUTOCOMPLETE_TEXT_BOX Then
                        lstrData = lstrData & lobjInternalControl.Name.ToString.Substring(3) & "|"
                        lstrSearchData = lstrSearchData & "|"
                    End If
                Next
            End If
        Next

        ' The name list and the trailing "|" section always have the same number of separators,
        ' one per listed control.
        Return ("0||~1|~" & lstrData & "~" & lstrSearchData)
    End Function
End Class
