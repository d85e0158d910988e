' Loads deposit settings from the records in mobjPreviousRH into the form's per-row text boxes and
' check boxes, and builds the category/exchange/market/product tuples that describe deposit
' levels. PopulateForm and PopulateUserForm both read records from ROW_DATA_START onward. Both
' divide stored amounts by AMOUNT_FACTOR and decode packed flag fields into groups of three check
' boxes. Both hold mblnComputeDeposits False until every box is filled. PopulateForm picks a row
' by comparing the display names it builds (via GetCategoryString, gobjUtilityEMS and Product)
' with the text of the mlblDepositType labels, while PopulateUserForm addresses rows by index.
' PopulateDepositLevelDetails rebuilds mobjDepositLevelDetails from the gobjUtilityEMS exchange
' and market tables.
Imports Constants.UserDepositBean
Imports Constants.General
Imports CommonDialog
Imports GUI

Imports Utilities

Partial Public Class frmUserDeposit
    Inherits cmpForm

    ''' <summary>
    ''' Shows an information message when the box holds more than length characters; it does not
    ''' truncate the text or block the edit, so the caller still holds the over-long value.
    ''' </summary>
    Private Sub checkLength(ByVal textBox As System.Windows.Forms.TextBox, ByVal length As Integer)
        If (textBox.Text.Length > length) Then
            MyMessage.Show("MaxLength breached !!!", gstrMyTitle, Text, CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Fills the user-level deposit rows, indexes 0 to mintDepositCount - 1, from the records in
    ''' mobjPreviousRH. Empty fields fall back to fixed defaults, and two packed flag fields set the
    ''' adhoc, manual collateral and other deposit check boxes.
    ''' </summary>
    Private Sub PopulateUserForm()
        Dim lintCounter As Integer
        Dim lintField As Integer
        Dim lstrAmount As String
        Dim lstrField As String
        Dim lstrName As String

        ' Display values
        txtUDUSID.Text = mobjPreviousRH.getFieldByName(ROW_DATA_START, f_UsId)
        ' The back-office id is read by position from record 0, column 3, whereas the user id
        ' above comes by field name from the first data record.
        ctlUSBackOfficeId.SetTxtBackOfficeId = mobjPreviousRH.getField(0, 3)
        mblnConstructForm = True
        ' Stays False while the boxes are filled and is set back to True at the end, so anything
        ' that tests it during the fill sees False.
        mblnComputeDeposits = False

        ' Populate Common values
        For lintCounter = 0 To mintDepositCount - 1
            lstrName = CStr(mtxtUserDepositAmount(lintCounter).Tag)

            ' Each record is written into the same row lintCounter with no key comparison, so for
            ' each row the values left on screen are those of the last record read.
            For lintField = ROW_DATA_START To mobjPreviousRH.numberOfRecords() - 1
                lstrField = mobjPreviousRH.getFieldByName(lintField, f_Category) & "|" & _
                    mobjPreviousRH.getFieldByName(lintField, f_Exchange) & "|" & _
                    mobjPreviousRH.getFieldByName(lintField, f_Market) & "|" & _
                    mobjPreviousRH.getFieldByName(lintField, f_Segment) & "|"

                ' Stored amounts are scaled integers: a stored value of N times AMOUNT_FACTOR
                ' displays as N. CDbl on an empty or non-numeric deposit field throws
                ' InvalidCastException, and nothing here catches it.
                mtxtUserDepositAmount(lintCounter).Text = _
                    (CDbl(mobjPreviousRH.getFieldByName(lintField, f_Deposit)) / AMOUNT_FACTOR)

                lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_Amount1)
                ' With no actual amount stored, the actual deposit box mirrors the deposit text
                ' just written.
                If lstrAmount = "" Then
                    mtxtUserActualDepositAmount(lintCounter).Text = _
                        mtxtUserDepositAmount(lintCounter).Text
                Else
                    mtxtUserActualDepositAmount(lintCounter).Text = _
                        CStr(Convert.ToDouble(lstrAmount) / AMOUNT_FACTOR)
                End If

                ' An empty multiplication factor defaults to "1", so it leaves amounts unchanged
                ' if it is later used to multiply them.
                lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_Amount2)
                If lstrAmount = "" Then
                    mtxtUserMultiplicationFactor(lintCounter).Text = "1"
                Else
                    mtxtUserMultiplicationFactor(lintCounter).Text = _
                        CStr(Convert.ToDouble(lstrAmount) / AMOUNT_FACTOR)
                End If

                ' An empty adhoc deposit defaults to "0"; the enable check further down may still
                ' clear this text.
                lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_AdhocDeposit)
                If lstrAmount = "" Then
                    mtxtUserAdhocDeposit(lintCounter).Text = "0"
                Else
                    mtxtUserAdhocDeposit(lintCounter).Text = _
                        CStr(Convert.ToDouble(lstrAmount) / AMOUNT_FACTOR)
                End If

                lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_MarkToMarketFactor)
                ' Both "-1" and an empty field leave the MTM factor box with whatever text it
                ' already held.
                If lstrAmount <> "-1" Then
                    If lstrAmount <> "" Then
                        mtxtUserMTMFactor(lintCounter).Text = _
                            CStr(Convert.ToDouble(lstrAmount) / AMOUNT_FACTOR)
                    End If
                End If

                ' Field6 packs three flags as a sum of 1 (add adhoc), 2 (manual collateral) and 4
                ' (other deposits), listed here as explicit values. For example, 6 = 2 + 4 checks
                ' manual collateral and other deposits. Nonzero values only check boxes and never
                ' uncheck them. Values above 7 match none of the lists.
                lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_Field6)
                If lstrAmount <> "" Then
                    If CDbl(lstrAmount) = 1 OrElse _
                    CDbl(lstrAmount) = 3 OrElse _
                    CDbl(lstrAmount) = 5 OrElse _
                    CDbl(lstrAmount) = 7 Then
                        mchkUserAddAdhoc(lintCounter).Checked = True
                    End If

                    If CDbl(lstrAmount) = 2 OrElse _
                    CDbl(lstrAmount) = 6 OrElse _
                    CDbl(lstrAmount) = 3 OrElse _
                    CDbl(lstrAmount) = 7 Then
                        mchkUserManualCollateral(lintCounter).Checked = True
                    End If

                    If CDbl(lstrAmount) = 4 OrElse _
                    CDbl(lstrAmount) = 6 OrElse _
                    CDbl(lstrAmount) = 5 OrElse _
                    CDbl(lstrAmount) = 7 Then
                        mchkUserOtherDeposits(lintCounter).Checked = True
                    End If

                    ' Only a zero value clears all three boxes; any other value leaves the boxes
                    ' it does not name as they were.
                    If CDbl(lstrAmount) = 0 Then
                        mchkUserManualCollateral(lintCounter).Checked = False
                        mchkUserOtherDeposits(lintCounter).Checked = False
                        mchkUserAddAdhoc(lintCounter).Checked = False
                    End If
                End If

                ' Field7 uses the same 1/2/4 packing for the three add-to-MTM boxes, with the same
                ' zero-clears rule.
                lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_Field7)
                If lstrAmount <> "" Then
                    If CDbl(lstrAmount) = 1 OrElse _
                    CDbl(lstrAmount) = 3 OrElse _
                    CDbl(lstrAmount) = 5 OrElse _
                    CDbl(lstrAmount) = 7 Then
                        mchkUserAddAdhocToMTM(lintCounter).Checked = True
                    End If

                    If CDbl(lstrAmount) = 2 OrElse _
                    CDbl(lstrAmount) = 6 OrElse _
                    CDbl(lstrAmount) = 3 OrElse _
                    CDbl(lstrAmount) = 7 Then
                        mchkUserAddManualCollToMTM(lintCounter).Checked = True
                    End If

                    If CDbl(lstrAmount) = 4 OrElse _
                    CDbl(lstrAmount) = 6 OrElse _
                    CDbl(lstrAmount) = 5 OrElse _
                    CDbl(lstrAmount) = 7 Then
                        mchkUserAddOtherDepToMTM(lintCounter).Checked = True
                    End If

                    If CDbl(lstrAmount) = 0 Then
                        mchkUserAddOtherDepToMTM(lintCounter).Checked = False
                        mchkUserAddManualCollToMTM(lintCounter).Checked = False
                        mchkUserAddAdhocToMTM(lintCounter).Checked = False
                    End If
                End If

                ' Empty manual collateral and other deposit fields both default to "0".
                lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_ManualCollateral)
                If lstrAmount = "" Then
                    mtxtUserManualCollateral(lintCounter).Text = "0"
                Else
                    mtxtUserManualCollateral(lintCounter).Text = _
                        CStr(Convert.ToDouble(lstrAmount) / AMOUNT_FACTOR)
                End If

                lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_OtherDeposits)
                If lstrAmount = "" Then
                    mtxtUserOtherDeposits(lintCounter).Text = "0"
                Else
                    mtxtUserOtherDeposits(lintCounter).Text = _
                        CStr(Convert.ToDouble(lstrAmount) / AMOUNT_FACTOR)
                End If

                ' Field5 holds the MTM effective amount; "-1" or an empty field leaves the box
                ' unchanged.
                lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_Field5)
                If lstrAmount <> "-1" Then
                    If lstrAmount <> "" Then
                        mtxtUserMTMEffAmt(lintCounter).Text = _
                            CStr(Convert.ToDouble(lstrAmount) / AMOUNT_FACTOR)
                    End If
                End If

                ' The adhoc amount is editable only if adhoc is added to the deposit or to MTM.
                ' Otherwise its text is blanked, which discards the value loaded above.
                If mchkUserAddAdhoc(lintCounter).Checked Or _
                mchkUserAddAdhocToMTM(lintCounter).Checked Then
                    mtxtUserAdhocDeposit(lintCounter).Enabled = True
                Else
                    mtxtUserAdhocDeposit(lintCounter).Text = ""
                    mtxtUserAdhocDeposit(lintCounter).Enabled = False
                End If


                ' A positive row state checks the delete box, and zero or negative clears it.
                ' Convert.ToInt16 throws on an empty or non-numeric field.
                If Convert.ToInt16(mobjPreviousRH.getFieldByName(lintField, f_RowState)) > 0 Then
                    mchkUserDelete(lintCounter).Checked = True
                Else
                    mchkUserDelete(lintCounter).Checked = False
                End If
            Next
        Next

        ' Focusing the first actual-deposit box and selecting its text lets the user's first
        ' keystroke replace the value.
        If Not mtxtUserActualDepositAmount Is Nothing AndAlso mtxtUserActualDepositAmount.Length > 0 Then
            ' Set focus to first field edit
            mtxtUserActualDepositAmount(0).Focus()
            mtxtUserActualDepositAmount(0).SelectAll()
        End If

        ' Set back to True only after every row is filled.
        mblnComputeDeposits = True
    End Sub

    ''' <summary>
    ''' Maps a stored category code to its display name. The input is trimmed and upper-cased before
    ''' it is compared with the securities and commodities code constants. Nothing returns an empty
    ''' string, as does any code that matches neither.
    ''' </summary>
    Public Function GetCategoryString(ByVal pstrCategory As String) As String
        Dim lstrCategory As String = ""
        If pstrCategory Is Nothing Then
            Return lstrCategory
        End If
        If pstrCategory.Trim.ToUpper = Constants.General.CTGRY_SECURITIES_VALUE Then
            lstrCategory = Constants.General.CTGRY_SECURITIES
        ElseIf pstrCategory.Trim.ToUpper = Constants.General.CTGRY_COMMODITIES_VALUE Then
            lstrCategory = Constants.General.CTGRY_COMMODITIES
        End If
        Return lstrCategory
    End Function

    ''' <summary>
    ''' Fills the deposit rows whose label matches a record and whose stored deposit level equals
    ''' lintDepositLevel. Each record is tried against every label in mlblDepositType, so one record
    ''' can fill several rows, and a later matching record overwrites an earlier one.
    ''' </summary>
    Private Sub PopulateForm(ByVal lintDepositLevel As String)
        Dim lintField As Integer
        Dim lintIndex As Integer
        Dim lstrAmount As String
        Dim lstrExchange As String
        Dim lstrCategory As String
        Dim lstrName As String
        Dim lstrCriteria As String
        Dim lintDepositLevelHash As New ArrayList


        lstrExchange = ""
        lstrCriteria = ""
        lstrCategory = ""

        ' Display values
        txtUDUSID.Text = mobjPreviousRH.getFieldByName(ROW_DATA_START, f_UsId)
        ctlUSBackOfficeId.SetTxtBackOfficeId = mobjPreviousRH.getField(0, 3)
        mblnConstructForm = True
        ' Setting SelectedIndex raises SelectedIndexChanged. mblnChangedDrpDown is held False
        ' across both assignments so handlers that test it can tell these from user changes.
        mblnChangedDrpDown = False
        cboDepositLevel.SelectedIndex = mintSecurityDepositLevel
        cboCommodityDepositLevel.SelectedIndex = mintCommodityDepositLevel
        mblnChangedDrpDown = True
        mblnComputeDeposits = False

        ' Records run from ROW_DATA_START to the last record, and labels run over every index of
        ' mlblDepositType.
        For lintField = ROW_DATA_START To mobjPreviousRH.numberOfRecords() - 1
            For lintIndex = 0 To mlblDepositType.Length - 1
                lstrName = mobjPreviousRH.getFieldByName(lintField, f_Category) & "|" & _
                    mobjPreviousRH.getFieldByName(lintField, f_Exchange) & "|" & _
                    mobjPreviousRH.getFieldByName(lintField, f_Market) & "|" & _
                    mobjPreviousRH.getFieldByName(lintField, f_Segment) & "|"
                ' The three texts are reset for every record-label pair so nothing built for one
                ' pass carries into the next.
                lstrExchange = ""
                lstrCriteria = ""
                lstrCategory = ""
                If mobjPreviousRH.getFieldByName(lintField, f_Category) <> "" Then
                    ' Each part gets a trailing space to separate it from the next; the
                    ' comparisons below trim it off again.
                    lstrCategory = GetCategoryString(mobjPreviousRH.getFieldByName(lintField, f_Category)) & " "
                End If

                If mobjPreviousRH.getFieldByName(lintField, f_Exchange) <> "" Then
                    lstrExchange = gobjUtilityEMS.GetExchangeString(mobjPreviousRH.getFieldByName(lintField, f_Exchange)) & " "
                End If

                If mobjPreviousRH.getFieldByName(lintField, f_Market) <> "" Then
                    ' The market name and then the product name are appended to the exchange text,
                    ' so the exchange text equals the bare exchange name only when market and
                    ' segment are empty.
                    lstrExchange = lstrExchange & gobjUtilityEMS.GetMarketString(mobjPreviousRH.getFieldByName(lintField, f_Market)) & " "
                End If
                If mobjPreviousRH.getFieldByName(lintField, f_Segment) <> "" Then
                    ' The segment is used directly as an index into Product; CInt fails on
                    ' non-numeric text, and a value outside the array bounds throws.
                    lstrExchange = lstrExchange & Product(CInt(mobjPreviousRH.getFieldByName(lintField, f_Segment))) & " "
                End If

                ' Index 2 is compared for both combo boxes.
                If cboDepositLevel.SelectedIndex = 2 AndAlso cboCommodityDepositLevel.SelectedIndex = 2 Then
                    ' The criteria text is built only when a category is present and the exchange
                    ' text alone equals EX_ZALVITRO or EX_NSE. That means the record has no market or
                    ' segment name appended.
                    If (lstrExchange.Trim.ToUpper() = Constants.General.EX_ZALVITRO OrElse lstrExchange.Trim.ToUpper() = Constants.General.EX_NSE) AndAlso Not String.IsNullOrEmpty(lstrCategory.Trim()) Then
                        lstrCriteria = lstrExchange.Trim & " " & lstrCategory.Trim
                    End If
                End If
                ' A row matches when the label text equals the exchange-with-market-and-product
                ' text, the category name, or the criteria text. For example, exchange EX_NSE with
                ' category C gives the criteria "EX_NSE C". Or evaluates all three comparisons;
                ' each is a plain string compare.
                If (lstrExchange.Trim = CStr(mlblDepositType(lintIndex).Text.Trim)) Or (lstrCategory.Trim() = CStr(mlblDepositType(lintIndex).Text.Trim())) Or (lstrCriteria.Trim = CStr(mlblDepositType(lintIndex).Text.Trim)) Then

                    ' The deposit level is compared as text, so the caller must pass it in the
                    ' same format as the stored field.
                    If lintDepositLevel = mobjPreviousRH.getFieldByName(lintField, f_DepositLevel) Then

                        mtxtDepositAmount(lintIndex).Text = _
                            (CDbl(mobjPreviousRH.getFieldByName(lintField, f_Deposit)) / AMOUNT_FACTOR)


                        ' Empty fields fall back the same way as in PopulateUserForm: actual
                        ' equals deposit, factor "1", adhoc "0".
                        lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_Amount1)
                        If lstrAmount = "" Then
                            mtxtActualDepositAmount(lintIndex).Text = _
                                mtxtDepositAmount(lintIndex).Text
                        Else
                            mtxtActualDepositAmount(lintIndex).Text = _
                                CStr(Convert.ToDouble(lstrAmount) / AMOUNT_FACTOR)
                        End If

                        lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_Amount2)
                        If lstrAmount = "" Then
                            mtxtMultiplicationFactor(lintIndex).Text = "1"
                        Else
                            mtxtMultiplicationFactor(lintIndex).Text = _
                                CStr(Convert.ToDouble(lstrAmount) / AMOUNT_FACTOR)
                        End If
                        lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_AdhocDeposit)
                        If lstrAmount = "" Then
                            mtxtAdhocDeposit(lintIndex).Text = "0"
                        Else
                            mtxtAdhocDeposit(lintIndex).Text = _
                                CStr(Convert.ToDouble(lstrAmount) / AMOUNT_FACTOR)
                        End If

                        ' "-1" and an empty field leave the MTM factor box unchanged.
                        lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_MarkToMarketFactor)
                        If lstrAmount <> "" Then
                            If lstrAmount <> "-1" Then
                                mtxtMTMFactor(lintIndex).Text = _
                                    CStr(Convert.ToDouble(lstrAmount) / AMOUNT_FACTOR)
                            End If
                        End If

                        ' The three boxes are cleared first and then set bit by bit, so the stored
                        ' value alone decides them. For example, 5 = 1 + 4 checks add adhoc and
                        ' other deposits. Bits above 4 are ignored, and an empty field leaves all
                        ' three as they were.
                        lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_Field6)
                        If lstrAmount <> "" Then
                            mchkManualCollateral(lintIndex).Checked = False
                            mchkOtherDeposits(lintIndex).Checked = False
                            mchkAddAdhoc(lintIndex).Checked = False
                            If (CLng(lstrAmount) And 1L) <> 0 Then
                                mchkAddAdhoc(lintIndex).Checked = True
                            End If
                            If (CLng(lstrAmount) And 2L) <> 0 Then
                                mchkManualCollateral(lintIndex).Checked = True
                            End If
                            If (CLng(lstrAmount) And 4L) <> 0 Then
                                mchkOtherDeposits(lintIndex).Checked = True
                            End If
                        End If


                        ' Field5 is the MTM effective amount; "-1" or empty leaves the box
                        ' unchanged.
                        lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_Field5)
                        If lstrAmount <> "" Then
                            If lstrAmount <> "-1" Then
                                mtxtMTMEffAmt(lintIndex).Text = _
                                    CStr(Convert.ToDouble(lstrAmount) / AMOUNT_FACTOR)
                            End If
                        End If


                        ' Field7 drives the add-to-MTM boxes with the same bit layout as Field6: 1
                        ' adhoc, 2 manual collateral, 4 other deposits.
                        lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_Field7)
                        If lstrAmount <> "" Then
                            mchkAddManualCollToMTM(lintIndex).Checked = False
                            mchkAddOtherDepToMTM(lintIndex).Checked = False
                            mchkAddAdhocToMTM(lintIndex).Checked = False
                            If (CLng(lstrAmount) And 1L) <> 0 Then
                                mchkAddAdhocToMTM(lintIndex).Checked = True
                            End If
                            If (CLng(lstrAmount) And 2L) <> 0 Then
                                mchkAddManualCollToMTM(lintIndex).Checked = True
                            End If
                            If (CLng(lstrAmount) And 4L) <> 0 Then
                                mchkAddOtherDepToMTM(lintIndex).Checked = True
                            End If
                        End If


                        ' Empty manual collateral and other deposit fields default to "0".
                        lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_ManualCollateral)
                        If lstrAmount = "" Then
                            mtxtManualCollateral(lintIndex).Text = "0"
                        Else
                            mtxtManualCollateral(lintIndex).Text = _
                                CStr(Convert.ToDouble(lstrAmount) / AMOUNT_FACTOR)
                        End If

                        lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_OtherDeposits)
                        If lstrAmount = "" Then
                            mtxtOtherDeposits(lintIndex).Text = "0"
                        Else
                            mtxtOtherDeposits(lintIndex).Text = _
                                CStr(Convert.ToDouble(lstrAmount) / AMOUNT_FACTOR)
                        End If

                        ' Unlike PopulateUserForm, disabling the adhoc box here keeps its loaded
                        ' text.
                        If mchkAddAdhoc(lintIndex).Checked Or _
                        mchkAddAdhocToMTM(lintIndex).Checked Then
                            mtxtAdhocDeposit(lintIndex).Enabled = True
                        Else
                            mtxtAdhocDeposit(lintIndex).Enabled = False
                        End If
                        ' An empty row state leaves the delete box untouched, and a positive value
                        ' checks it.
                        lstrAmount = mobjPreviousRH.getFieldByName(lintField, f_RowState)
                        If lstrAmount <> "" Then
                            If Convert.ToInt16(lstrAmount) > 0 Then
                                mchkDelete(lintIndex).Checked = True
                            Else
                                mchkDelete(lintIndex).Checked = False
                            End If
                        End If
                    End If

                End If
            Next
        Next

        ' Focus goes to the first actual-deposit box with its text selected, ready for overwrite.
        If Not mtxtActualDepositAmount Is Nothing AndAlso mtxtActualDepositAmount.Length > 0 Then
            ' Set focus to first field edit
            mtxtActualDepositAmount(0).Focus()
            mtxtActualDepositAmount(0).SelectAll()
        End If
        ' Set True only after all records have been applied.
        mblnComputeDeposits = True
    End Sub
    ''' <summary>
    ''' Rebuilds mobjDepositLevelDetails as a list of four-Integer arrays holding category,
    ''' exchange, market and product. The exchange loop index is used as the exchange id. Markets
    ''' run from 0 through MAXMarketID inclusive, and products start at 1, so Product(0) never
    ''' appears.
    ''' </summary>
    Public Sub PopulateDepositLevelDetails()
        mobjDepositLevelDetails = New ArrayList()
        Dim lstrDeposit() As Integer
        Dim lintExchange As Integer
        Dim lintMarket As Integer
        Dim lintProduct As Integer
        For lintExchange = 0 To gobjUtilityEMS.ValidExhangeIDs.Length - 1
            For lintMarket = 0 To gobjUtilityEMS.MAXMarketID
                For lintProduct = 1 To Product.Length - 1
                    ' The validity test sits inside the product loop, so each valid
                    ' exchange-market pair adds Product.Length - 1 entries. For example, with
                    ' Product.Length = 4 that is 3 entries, or 6 for a duplicated commodities
                    ' market.
                    If gobjUtilityEMS.ValidMarketIDs(lintExchange, lintMarket) > 0 Then
                        ' ReDim allocates a new array for every entry; reusing one array would
                        ' make every list entry refer to the same values.
                        ReDim lstrDeposit(3)
                        ' ZALVITRO, NSE and the exchange id that gobjUtilityEMS returns for EX_USE
                        ' are classed as securities, and every other exchange as commodities.
                        If lintExchange = Constants.General.EX_ZALVITRO_VALUE OrElse lintExchange = Constants.General.EX_NSE_VALUE OrElse lintExchange = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) Then
                            lstrDeposit(0) = CATEGORY_SECURITIES
                            ' The show flags are only ever set True here, so a True left by an
                            ' earlier call stays True.
                            mblnShowSecurities = True
                        Else
                            lstrDeposit(0) = CATEGORY_COMMODITIES
                            mblnShowCommodities = True
                        End If
                        lstrDeposit(1) = lintExchange
                        lstrDeposit(2) = lintMarket
                        lstrDeposit(3) = lintProduct
                        mobjDepositLevelDetails.Add(lstrDeposit)

                        ' A ZALVITRO or NSE market equal to MKT_COMMODITIES_VALUE is listed twice: once
                        ' under the securities category added above and once under commodities.
                        If (lintExchange = Constants.General.EX_ZALVITRO_VALUE OrElse lintExchange = Constants.General.EX_NSE_VALUE) AndAlso lintMarket = Constants.General.MKT_COMMODITIES_VALUE Then
                            ' A fresh array is needed again because the securities entry is
                            ' already in the list.
                            ReDim lstrDeposit(3)
                            lstrDeposit(0) = CATEGORY_COMMODITIES
                            mblnShowCommodities = True
                            lstrDeposit(1) = lintExchange
                            lstrDeposit(2) = lintMarket
                            lstrDeposit(3) = lintProduct
                            mobjDepositLevelDetails.Add(lstrDeposit)
                        End If
                    End If
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' Adds a new four-element Integer array to the caller's list only when pintDepositLevel is 0;
    ''' for any other level the list is left unchanged. The list must already exist, or Add throws
    ''' NullReferenceException.
    ''' </summary>
    Public Sub GetUserDepositLevelDetails(ByVal pintCategory As Integer, ByVal pintDepositLevel As Integer, ByRef pobjDepositLevelDetails As ArrayList)
        Dim lhshDepositLevelDetails As New Collections.Hashtable
        Dim lstrDepositLevelDetails(3) As Integer
        Dim lstrUserDepositLevelDetails(3) As Integer

        If pintDepositLevel = 0 Then
            ReDim lstrDepositLevelDetails(3)
            pobjDepositLevelDetails.Add(lstrDepositLevelDetails)
        End If


    End Sub


End Class
