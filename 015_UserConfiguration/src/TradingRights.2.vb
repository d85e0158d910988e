' Binds a single trading-rights record to the controls of this user control and reads it back
' again. Setting ProfileId clears the controls and, when the owning list shows trading rights,
' starts a new entry with Id 0. MakeDataString builds an empty record layout from the control
' names. FillintoUserControl pushes the exchange, market, segment, expiry and strike from the
' record into the contract selector. FillValuesFromControls walks the same controls to write each
' value into the record's data row. Every field name is the control name with its three-character
' prefix removed, so renaming a control renames its record field.
Imports Constants
Imports Constants.General
Imports Utilities
Imports Search
Imports RecordSplitter
Imports VB = Microsoft.VisualBasic


Partial Public Class TradingRights
    Inherits GUI.cmpUserControl

#Region "Variable Declarations"

#End Region

#Region "Properties"
    Public ReadOnly Property GetAcceptButton() As Button
        Get
            Return btnSave
        End Get
    End Property

    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal Value As Form)
            mobjGetControlParent = Value
        End Set
    End Property

    Public Property ListTradingRights() As ListTradingRights
        Get
            Return mobjListTradingRights
        End Get
        Set(ByVal Value As ListTradingRights)
            mobjListTradingRights = Value
        End Set
    End Property

    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value
            ' Controls are cleared before the checks below, so a new profile always leaves the
            ' form empty. This holds even when no list is attached or the list hides trading
            ' rights.
            Me.ResetControls(Me.Controls)
            If Not mstrProfileId Is Nothing Then
                If Not mobjListTradingRights Is Nothing Then
                    If mobjListTradingRights.ShowTradingRights = True Then
                        ' Zero marks the entry as new before CheckMode runs, so a profile switch
                        ' never keeps the previous record's Id.
                        mlngId = 0
                        Me.CheckMode()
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

    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal pblnUseAcceptButton As Boolean)
            mblnUseAcceptButton = pblnUseAcceptButton
        End Set
    End Property

    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal pblnUseCancelButton As Boolean)
            mblnUseCancelButton = pblnUseCancelButton
        End Set
    End Property


    Public Property Id() As Long
        Get
            Return mlngId
        End Get
        Set(ByVal Value As Long)
            mlngId = CLng(Value)
        End Set
    End Property

    Public Property [Type]() As Long
        Get
            Return mlngTRGType
        End Get
        Set(ByVal Value As Long)
            mlngTRGType = CLng(Value)
            ' Each of these setters also writes the number into its matching text box, so the
            ' field and the visible text box stay in step.
            txtTRGType.Text = CStr(Value)
        End Set
    End Property

    Public Property BrokerId() As Long
        Get
            Return mlngTRGBrokerId
        End Get
        Set(ByVal Value As Long)
            mlngTRGBrokerId = CLng(Value)
            txtTRGBRID.Text = CStr(Value)
        End Set
    End Property

    Public Property UserLevel() As Long
        Get
            Return mlngUserLevel
        End Get
        Set(ByVal Value As Long)
            mlngUserLevel = CLng(Value)
            txtTRGUserLevel.Text = CStr(Value)
        End Set
    End Property

    Public Property SecurityGroup() As Long
        Get
            Return mlngSecurityGroup
        End Get
        Set(ByVal Value As Long)
            mlngSecurityGroup = CLng(Value)
            txtTRGSecurityGroup.Text = CStr(Value)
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
            ' CType to Form throws if the value is not a Form, although the property is typed As
            ' Object.
            mobjCallingForm = CType(Value, Form)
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

#End Region

#Region "Member Procedures"

    Private Sub InitializeTradingRights()

        ' The twelve permission check boxes get numeric tags 0 to 11 in this fixed order.
        ' Reordering or retagging them changes how a box maps to its permission.
        chkBuyAllowed.Tag = "0"
        chkSellAllowed.Tag = "1"
        chkModificationAllowed.Tag = "2"
        chkCancellationAllowed.Tag = "3"
        chkSquareOffAllowed.Tag = "4"
        chkBuyForOtherAllowed.Tag = "5"
        chkSellForOtherAllowed.Tag = "6"
        chkModificationForOtherAllowed.Tag = "7"
        chkCancelForOtherAllowed.Tag = "8"
        chkSquareOffForOtherAllowed.Tag = "9"
        chkProOrdersAllowed.Tag = "10"
        chkBroadcastAllowed.Tag = "11"
        ' A new record starts with type 1 until the Type property overwrites it.
        txtTRGType.Text = "1"

        mobjFrmUserSearch = New Search.frmUserSearch()
        mobjFrmProfileSearch = New Search.frmProfileSearch()

    End Sub

    Private Sub FillintoUserControl()

        Dim Exchange As String = CStr(0)

        Dim strMarket As String
        Dim strSegment As String

        strMarket = mobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.TradingRights.f_Market)
        strSegment = mobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.TradingRights.f_Segment)

        Exchange = mobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.TradingRights.f_Exchange)

        ' The selector's exchange and market are set only when at least one of them is non-blank.
        ' A record with both empty leaves the selector as it was.
        If (Exchange.Trim.Length() <> 0) OrElse (strMarket.Trim.Length() <> 0) Then
            Me.ctlContractSelector.SetExchangeMarket(Exchange, strMarket, "")
            ctlContractSelector.InstrumentName = txtTRGInstrumentName.Text
        End If
        If Not strSegment Is Nothing Then
            ' Segments 1, 51 and 61 keep the symbol in the text box, as does the equity market.
            ' For any other segment the symbol moves into the selector and the text box is
            ' cleared. These three values match the segment-plus-product codes that
            ' FillValuesFromControls writes (1, 1+50, 1+60).
            If Not (strSegment.ToUpper.Trim = "1" OrElse strSegment.ToUpper.Trim = "61" OrElse strSegment.ToUpper.Trim = "51") Then
                If strMarket <> MKT_EQUITY_VALUE Then
                    ctlContractSelector.Symbol = txtTRGSymbol.Text
                    txtTRGSymbol.Text = ""
                End If

            End If

        End If
        If txtTRGExpiryDate.Text.Length > 0 Then
            ' The stored expiry is a number. It is turned into the selector's display string using
            ' the exchange and the market.
            ctlContractSelector.ExpiryDate = mobjUtilityScript.GetStringExpiryDate(CInt(Exchange), CLng(txtTRGExpiryDate.Text), strMarket)

        Else
            ctlContractSelector.ExpiryDate = ""
        End If

        ' The strike is stored in hundredths. For example, "12550" loads the selector's strike
        ' list and then shows 125.5, while a stored "0" is shown as -1.
        If Me.txtTRGStrikePrice.Text.Trim.Length > 0 Then
            If (txtTRGStrikePrice.Text.Trim = "") OrElse (txtTRGStrikePrice.Text.Trim = "0") Then
                Me.ctlContractSelector.DisplayStrikePrice = CStr(-1)
            Else
                Me.ctlContractSelector.SetStrikePrices()
                Me.ctlContractSelector.DisplayStrikePrice = CStr(CDbl(txtTRGStrikePrice.Text) / 100)
            End If

        End If

        Me.ctlContractSelector.OptionType = txtTRGOptionType.Text


    End Sub

    Private Function MakeDataString() As String

        Dim lstrDataString As String = ""
        Dim lstrBackString As String = ""

        ' Only direct children are scanned, plus one level inside panels. Within panels, only
        ' plain and autocomplete text boxes count, so controls nested deeper get no field.
        For Each lobjControl As Control In Me.Controls
            If lobjControl.GetType.ToString = TYPE_TEXT_BOX Or lobjControl.GetType.ToString = TYPE_GROUP_BOX Or lobjControl.GetType.ToString = TYPE_COMBO_BOX Or lobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER Or lobjControl.GetType.ToString = TYPE_LIST_BOX Then
                ' Name "txtTRGSymbol" yields field "TRGSymbol". Each field name gets a matching
                ' empty value slot in lstrBackString.
                lstrDataString = lstrDataString & lobjControl.Name.ToString.Substring(3) & "|"
                lstrBackString = lstrBackString & "|"
            ElseIf lobjControl.GetType.ToString = TYPE_PANEL Then
                For Each lobjControl1 As Control In lobjControl.Controls
                    If lobjControl1.GetType.ToString = TYPE_TEXT_BOX Then
                        lstrDataString = lstrDataString & lobjControl1.Name.ToString.Substring(3) & "|"
                        lstrBackString = lstrBackString & "|"
                    ElseIf lobjControl1.GetType.ToString = TYPE_AUTOCOMPLETE_TEXT_BOX Then
                        lstrDataString = lstrDataString & lobjControl1.Name.ToString.Substring(3) & "|"
                        lstrBackString = lstrBackString & "|"
                    End If
                Next

            End If

        Next

        ' For example, controls txtTRGSymbol and cboTRGExchange give
        ' "0||~1|~TRGSymbol|TRGExchange|~||". Fields follow the order of the Controls collection.
        Return "0||~1|~" & lstrDataString & "~" & lstrBackString

    End Function

    Private Sub FillValuesFromControls()

        Dim lstrMemberKey As String
        For Each lobjControl As Control In Me.Controls

            If lobjControl.GetType.ToString = TYPE_TEXT_BOX Then
                ' Amount-tagged text boxes are stored scaled by AMOUNT_FACTOR. A blank amount
                ' stays blank rather than becoming zero.
                If CType(lobjControl.Tag, String) = AMOUNT_TAG Then
                    If lobjControl.Text.Trim.Length > 0 Then
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), CStr(CDbl(lobjControl.Text.Trim) * AMOUNT_FACTOR))
                    Else
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), lobjControl.Text.Trim)
                    End If
                Else
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), lobjControl.Text.Trim)
                End If
            ElseIf lobjControl.GetType.ToString = TYPE_PANEL Then
                ' Panel text boxes are copied trimmed, with no amount scaling.
                For Each lobjControl1 As Control In lobjControl.Controls
                    If lobjControl1.GetType.ToString = TYPE_TEXT_BOX Then
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl1.Name.ToString.Substring(3), lobjControl1.Text.Trim)
                    ElseIf lobjControl1.GetType.ToString = TYPE_AUTOCOMPLETE_TEXT_BOX Then
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl1.Name.ToString.Substring(3), lobjControl1.Text.Trim)
                    End If
                Next
            ElseIf lobjControl.GetType.ToString = TYPE_COMBO_BOX Then
                If lobjControl.Name.ToString = "cboTRGSegment" Then
                    ' The stored segment combines the segment id with the product choice. Product
                    ' index 1 adds 50 and index 2 adds 60, so segment 1 becomes 51 or 61. With no
                    ' segment selected, the field holds just 50 or 60, or 0 for product index 0.
                    lstrMemberKey = mobjUtilityEMS.GetSegmentId(cboTRGSegment)
                    If CDbl(lstrMemberKey) <> 0 Then
                        If (cboProduct.SelectedIndex <> 0) Then
                            If (cboProduct.SelectedIndex = 1) Then
                                lstrMemberKey = CStr(CDbl(lstrMemberKey) + 50)
                            ElseIf (cboProduct.SelectedIndex = 2) Then
                                lstrMemberKey = CStr(CDbl(lstrMemberKey) + 60)
                            End If
                        End If
                    Else
                        If (cboProduct.SelectedIndex <> 0) Then
                            If (cboProduct.SelectedIndex = 1) Then
                                lstrMemberKey = CStr(50)
                            ElseIf (cboProduct.SelectedIndex = 2) Then
                                lstrMemberKey = CStr(60)
                            End If
                        End If
                    End If
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), lstrMemberKey)
                End If

                If lobjControl.Name.ToString = "cboTRGCategory" Then
                    ' Category, exchange and market are stored as ids looked up from the combo
                    ' text, not as the text itself.
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), GetCategoryTypeId(cboTRGCategory.Text.Trim))
                End If
                If lobjControl.Name.ToString = "cboTRGExchange" Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), mobjUtilityEMS.GetExchangeId(cboTRGExchange))
                End If
                If lobjControl.Name.ToString = "cboTRGMarket" Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), mobjUtilityEMS.GetMarketId(cboTRGMarket))
                End If
                ' For every combo except user level and product, a stored value of zero or less is
                ' replaced by blank. A segment 0 with product index 0 is therefore saved as an
                ' empty field.
                If lobjControl.Name.ToString() <> "cboUserLevel" AndAlso lobjControl.Name.ToString() <> "cboProduct" Then
                    ' The value tested here is whatever this combo's field already holds. For
                    ' combos with no branch above, that is the value left from loading.
                    If mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3)).Trim.Length > 0 AndAlso CDbl(mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3)).Trim) <= 0 Then
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), "")
                    End If
                End If
            ElseIf lobjControl.GetType.ToString = TYPE_LIST_BOX Then
                ' Only the order-type list box is written, as the result of GetOrderTypes. Other
                ' list boxes keep their current field values.
                If lobjControl.Name.ToString = "lbxTRGOrderType" Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), GetOrderTypes(lbxTRGOrderType))
                End If
            ElseIf lobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER Then
                ' A hidden date picker clears its field, so a date that is not shown is never
                ' saved.
                If lobjControl.Visible Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), CStr(CType(lobjControl, DateTimePicker).Value))

                Else
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), "")
                End If
            End If

        Next
        ' Permissions are written after the loop from the group box's check boxes, because the
        ' loop does not read inside group boxes.
        mobjRecordHelper.setFieldByName(ROW_DATA_START, Constants.TradingRights.f_Permissions, CStr(GetPermissionFromControls(grpTRGPermissions.Controls)))

    End Sub

#End Region

End Class
