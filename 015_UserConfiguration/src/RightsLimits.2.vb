' Edits the rights and limits stored for one profile, as part of a user control whose fields and
' helpers are declared in the other parts of this partial class. Most properties simply pass
' through to those fields, but setting ProfileId also clears the controls and can switch the
' control into add mode. FillControlsWithValues loads the first data row of mobjRecordHelper into
' the controls by matching each control's name, minus its three-letter prefix, to a field name. It
' then applies exchange, market, instrument type, segment and permission values in a fixed order,
' because the enabled state of the combos depends on the selected market. SetCommInstTypeId and
' SetProductId turn a stored value into combo text, and fall back to the first list entry when the
' value is blank, "0" or not found. Option Strict Off lets Tag comparisons and the Double-to-Text
' assignments below compile through implicit or late-bound conversion.
Option Strict Off
Option Explicit On

Imports Constants.General
Imports Constants.RightsLimits
Imports Constants.RightLimitBean

Partial Public Class RightsLimits
    Inherits GUI.cmpUserControl

#Region "Private Variables"

#End Region

#Region "Public Property"

    ''' <summary>
    ''' Read-only, so a host form can take the submit button as its accept button without being able
    ''' to replace it.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As System.Windows.Forms.Button
        Get
            GetAcceptButton = btnSubmit
        End Get
    End Property

    ''' <summary>
    ''' Write-only, and it only stores the form in mobjGetControlParent.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As System.Windows.Forms.Form
        Set(ByVal Value As System.Windows.Forms.Form)
            mobjGetControlParent = Value
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            IsMdiChild = mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
        End Set
    End Property


    Public Property CallingForm() As System.Windows.Forms.Form
        Get
            CallingForm = mobjCallingForm
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            mobjCallingForm = Value
        End Set
    End Property

    Public Property ListRightLimits() As ListRightLimits
        Get
            ListRightLimits = mobjListRightLimits
        End Get
        Set(ByVal Value As ListRightLimits)
            mobjListRightLimits = Value
        End Set
    End Property

    ''' <summary>
    ''' Changing the profile always clears the entered data first, whatever mode follows.
    ''' </summary>
    Public Property ProfileId() As String
        Get
            ProfileId = mstrProfileId
        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value

            ' The controls are reset before the mode check, so a switch to add mode starts from
            ' empty controls.
            ResetControls(Me.Controls, True)

            ' Add mode is entered only when a ListRightLimits is attached and it reports
            ' ShowRightsLimits. Otherwise mlngId and the current mode stay as they are.
            If Not mobjListRightLimits Is Nothing Then
                If mobjListRightLimits.ShowRightsLimits Then
                    mlngId = Constants.General.ADD_MODE
                    CheckMode()
                End If
            End If
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            ProfileName = mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            ProfileVisible = mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            mblnProfileVisible = Value
        End Set
    End Property

    Public Property UseAcceptButton() As Boolean
        Get
            UseAcceptButton = mblnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseAcceptButton = Value
        End Set
    End Property

    Public Property UseCancelButton() As Boolean
        Get
            UseCancelButton = mblnUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseCancelButton = Value
        End Set
    End Property

    Public Property Level() As Integer
        Get
            Level = mintLevel
        End Get
        Set(ByVal Value As Integer)
            mintLevel = Value
        End Set
    End Property

#End Region

#Region "InitializeComponent Custom"

    Private Sub InitializeComponent_Custom()


        txtRLInstrumentName.CharacterCasing = CharacterCasing.Upper

        'added new controls
        txtRLSymbol.MaxLength = 10
        txtRLSeries.MaxLength = 2
        txtRLInstrumentName.MaxLength = 8
        txtRLOptionType.MaxLength = 2
        txtRLFIELD3.MaxLength = 30
        txtRLFIELD4.MaxLength = 254
        ''end added new controls

        cboRLCategory.DropDownStyle = ComboBoxStyle.DropDownList
        cboRLExchange.DropDownStyle = ComboBoxStyle.DropDownList
        cboRLSegment.DropDownStyle = ComboBoxStyle.DropDownList

        txtRLMaxOrderQuantity.Tag = NUMERIC_TAG

        'added new controls
        txtRLTotalOrderQuantity.Tag = NUMERIC_TAG
        txtRLStrikePrice.Tag = AMOUNT_TAG
        txtRLTradeTurnoverLimit.Tag = AMOUNT_TAG
        txtRLTurnoverLimit.Tag = AMOUNT_TAG
        txtRLTradeGrossExposure.Tag = AMOUNT_TAG
        txtRLTradeNetExposure.Tag = AMOUNT_TAG
        txtRLGrossExposure.Tag = AMOUNT_TAG
        txtRLNetExposure.Tag = AMOUNT_TAG
        txtRLBuyAmount.Tag = AMOUNT_TAG
        txtRLSellAmount.Tag = AMOUNT_TAG
        txtRLBuyOutstandingAmount.Tag = AMOUNT_TAG
        txtRLSellOutstandingAmount.Tag = AMOUNT_TAG
        txtRLTotalBuyAmount.Tag = AMOUNT_TAG
        txtRLTotalSellAmount.Tag = AMOUNT_TAG
        txtRLMaxOrderValue.Tag = AMOUNT_TAG
        txtRLTotalOrderValue.Tag = AMOUNT_TAG
        txtRLTotalNetQuantity.Tag = NUMERIC_TAG
        'end added new controls


        chkRLTradeTurnoverLimit.Tag = 0
        chkRLTurnoverLimit.Tag = 1
        chkRLTradeGrossExposure.Tag = 2
        chkRLTradeNetExposure.Tag = 3
        chkRLGrossExposur.Tag = 4
        chkRLNetExposure.Tag = 5
        chkRLBuyAmount.Tag = 6
        chkRLSellAmount.Tag = 7
        chkRLBuyOutStandingAmount.Tag = 8
        chkRLSellOutstandingAmount.Tag = 9
        chkRLTotalBuyAmount.Tag = 10
        chkRLTotalSellAmount.Tag = 11

        pnlSecurity.Visible = False

        mblnLoaded = True

        'Initialise User Search Form
        mobjFrmUserSearch = New Search.frmUserSearch
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser

        'Initialise Profile Search Form
        mobjFrmProfileSearch = New Search.frmProfileSearch
        AddHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile

        FillUserProfileLevel(cboUserProfileLevel)
        FillProductCombo()
        FillInstTypeCombo()

    End Sub

#End Region


#Region "Use an If statement below to prevent the client from changing the message."

    Public Property GetCallerName() As String
        Get
            GetCallerName = mstrCallerName
        End Get
        Set(ByVal Value As String)
            mstrCallerName = Value
        End Set
    End Property


    'To fill the controls with the values from the database
    Private Sub FillControlsWithValues()
        ' Reads every value from row ROW_DATA_START. Only top-level controls and the direct
        ' children of panels are visited.
        Dim lobjControl As System.Windows.Forms.Control
        Dim lstrFieldValue As String = ""
        Dim lstrType As String = ""
        Dim lstrUserLevel As String = ""
        Dim lstrSegment As String = ""
        Dim lstrCommInstType As String = ""
        Dim lstrExchange As String = ""
        Dim lstrMarket As String = ""
        Dim lstrCategory As String = ""


        For Each lobjControl In Me.Controls

            ' Compares the full runtime type name, so a control of a class derived from TextBox
            ' does not match and is skipped.
            If (lobjControl.GetType.ToString = TYPE_TEXT_BOX) Then

                ' Substring(3) turns "txtRLSymbol" into the field name "RLSymbol". A control name
                ' shorter than three characters would throw.
                lstrFieldValue = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))

                'added new controls for <1>
                If lobjControl.Tag = AMOUNT_TAG Then
                    ' An empty value skips the division because CDbl("") would throw. A
                    ' non-numeric value still throws InvalidCastException, which is not caught
                    ' here.
                    If lstrFieldValue <> "" Then
                        ' Amount-tagged fields are shown as the stored number divided by
                        ' AMOUNT_FACTOR.
                        lobjControl.Text = CDbl(mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))) / AMOUNT_FACTOR
                    Else
                        lobjControl.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                    End If
                Else 'end added
                    lobjControl.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                End If
            End If

            If (lobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER) Then
                ' An empty date leaves the picker's current value in place rather than failing the
                ' assignment.
                If Not (mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3)) = "") Then
                    CType(lobjControl, System.Windows.Forms.DateTimePicker).Value = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3))
                End If
            End If

            If (lobjControl.GetType.ToString = TYPE_CHECK_BOX) Then
                Dim lchkCheckBox As System.Windows.Forms.CheckBox
                lchkCheckBox = lobjControl
                SetCheckControlValue(lchkCheckBox, mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3)))
                lobjControl = lchkCheckBox
            End If


            ' Combo values are only collected during the loop and applied after it, so that
            ' exchange, market and instrument type are set in that order.
            If (lobjControl.GetType.ToString = TYPE_COMBO_BOX) Then
                'added new controls for <1>
                If lobjControl.Name.ToString = "cboRLCommInstType" Then
                    lstrCommInstType = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                End If

                If lobjControl.Name.ToString = "cboRLSegment" Then
                    lstrSegment = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                End If


                If lobjControl.Name.ToString = "cboRLExchange" Then
                    lstrExchange = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                End If


                If lobjControl.Name.ToString = "cboRLMarket" Then
                    lstrMarket = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                End If

                If lobjControl.Name.ToString = "cboRLCategory" Then
                    If mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3)) <> "" Then
                        lstrCategory = GetCategoryType(mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3)))
                    Else
                        ' No stored category is shown as "ALL". Any other value is translated by
                        ' GetCategoryType.
                        lstrCategory = "ALL"
                    End If
                End If
            End If

            ' Only text boxes inside a panel are filled here. The check boxes in pnlRightsControls
            ' are set later, by SetLimitsPercentage.
            If (lobjControl.GetType.ToString = TYPE_PANEL) Then
                For Each lobjControl1 As System.Windows.Forms.Control In lobjControl.Controls
                    If (lobjControl1.GetType.ToString = TYPE_TEXT_BOX) Then
                        lstrFieldValue = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl1.Name.Substring(3))

                        'added new controls for <1>
                        If lobjControl1.Tag = AMOUNT_TAG Then
                            If lstrFieldValue <> "" Then
                                lobjControl1.Text = CDbl(mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl1.Name.Substring(3))) / AMOUNT_FACTOR
                            Else
                                lobjControl1.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl1.Name.Substring(3))
                            End If
                        Else 'end added
                            lobjControl1.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl1.Name.Substring(3))
                        End If
                    End If
                Next
            End If

            If (lobjControl.GetType.ToString = TYPE_LIST_BOX) Then
                ' The field name comes from whichever list box is found, but the value is always
                ' applied to lbxRLOrderType.
                SetOrderType(mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3)), lbxRLOrderType)
            End If

        Next

        cboRLCategory.Text = lstrCategory

        mobjUtilityEMS.SetExchangeId(cboRLExchange, lstrExchange)

        ' mblnFillingOnEdit is True only while the market and instrument type selections change,
        ' so code that reads it during those changes can tell they come from loading.
        mblnFillingOnEdit = True

        mobjUtilityEMS.SetMarketId(cboRLMarket, lstrMarket)

        ' FindString matches by prefix and returns -1 when nothing matches, which leaves the combo
        ' with no selection.
        If Not lstrCommInstType Is Nothing Then
            If lstrCommInstType <> "" Then
                ' The save stores the first three letters of the item, e.g. "FUT" for Futures.
                cboRLCommInstType.SelectedIndex = cboRLCommInstType.FindString(lstrCommInstType)
            End If
        End If
        mblnFillingOnEdit = False

        ' Overwrites the series loaded in the loop with the RLSeries field read directly.
        txtRLSeries.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, "RLSeries")
        lstrType = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_Type)
        lstrUserLevel = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_UserLevel)


        ' A type of "0" marks the record as the default. Any other value leaves chkDefault
        ' unchanged.
        If lstrType = "0" Then chkDefault.Checked = True

        ' Level "1" selects user and "2" selects user group. Any other value selects neither
        ' option.
        If lstrUserLevel = "1" Then
            optUser.Checked = True
        ElseIf lstrUserLevel = "2" Then
            optUserGroup.Checked = True
        End If

        ' CInt throws if the permissions field is empty or not numeric.
        SetLimitsPercentage(pnlRightsControls.Controls, CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, RL_PERMISSIONS)))

        ' Market ids above MKT_CURRENCY_VALUE and up to MKT_ITP_VALUE inclusive disable both
        ' combos. A market id equal to MKT_CURRENCY_VALUE is outside that range, so it enables the
        ' segment combo.
        If Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboRLMarket.Text)) > Convert.ToInt32(Constants.General.MKT_CURRENCY_VALUE) And Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboRLMarket.Text)) <= Convert.ToInt32(Constants.General.MKT_ITP_VALUE) Then
            cboRLSegment.Enabled = False
            cboRLCommInstType.Enabled = False
        Else
            cboRLSegment.Enabled = True
            ' Outside that range, instrument type stays enabled except for the equity market.
            If Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboRLMarket.Text)) <> Convert.ToInt32(Constants.General.MKT_EQUITY_VALUE) Then
                cboRLCommInstType.Enabled = True
            Else
                cboRLCommInstType.Enabled = False
            End If
        End If

        ' This step runs after the market check and overrides it. A stored segment selects its
        ' index directly and disables instrument type. With no segment but an instrument type, the
        ' segment combo is disabled instead.
        If Not lstrSegment Is Nothing Then
            If lstrSegment <> "" Then
                ' The stored segment is used as a list index, so a value outside the list's range
                ' throws.
                cboRLSegment.SelectedIndex = Convert.ToInt32(lstrSegment)
                cboRLCommInstType.Enabled = False
            ElseIf lstrCommInstType <> "" Then
                cboRLSegment.Enabled = False
            End If
        End If

        ' The contract selector gets the symbol only when it is not blank. Otherwise its current
        ' symbol stays.
        If txtRLSymbol.Text.Trim <> "" Then
            ctlContractSelector.Symbol = txtRLSymbol.Text.Trim
        End If

    End Sub


    ''' <summary>
    ''' Starts from InstType(0) as the fallback, so a blank value, "0" or a value with no match all
    ''' show the first entry. Exceptions are swallowed, and the Finally block assigns the text on
    ''' every path, including after Exit Sub.
    ''' </summary>
    Public Sub SetCommInstTypeId(ByRef pcboCommInst As System.Windows.Forms.ComboBox, ByVal pstrValue As String)
        Dim lintCount As Integer
        Dim lstrSearch As String
        lstrSearch = InstType(0)

        Try
            ' The trimmed text "0" counts as unset.
            If pstrValue Is Nothing OrElse pstrValue.Trim.Length = 0 OrElse pstrValue.Trim = "0" Then
                pcboCommInst.Text = lstrSearch
                Exit Sub
            End If
            For lintCount = 0 To InstType.Length - 1
                ' The comparison is exact and untrimmed, so " FUT" does not match "FUT" and falls
                ' back to InstType(0).
                If pstrValue = InstType(lintCount).ToString() Then
                    lstrSearch = InstType(lintCount)
                    Exit For
                End If

            Next

        Catch ex As Exception
        Finally
            pcboCommInst.Text = lstrSearch
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern as SetCommInstTypeId, but searches Product and falls back to
    ''' Product(0).
    ''' </summary>
    Public Sub SetProductId(ByRef pcboProduct As System.Windows.Forms.ComboBox, ByVal pstrValue As String)
        Dim lintCount As Integer
        Dim lstrSearch As String
        lstrSearch = Product(0)

        Try
            If pstrValue Is Nothing OrElse pstrValue.Trim.Length = 0 OrElse pstrValue.Trim = "0" Then
                pcboProduct.Text = lstrSearch
                Exit Sub
            End If
            For lintCount = 0 To Product.Length - 1
                ' An exact, case-sensitive match on the untrimmed value. The first match ends the
                ' search.
                If pstrValue = Product(lintCount).ToString() Then
                    lstrSearch = Product(lintCount)
                    Exit For
                End If

            Next

        Catch ex As Exception
        Finally
            pcboProduct.Text = lstrSearch
        End Try
    End Sub


#End Region


End Class
