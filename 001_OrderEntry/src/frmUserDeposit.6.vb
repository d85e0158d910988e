' Saves one user's deposit settings. The save handler checks the form's text boxes and check
' boxes, then sends everything to the server in a single request. It builds two parallel arrays:
' one of parameter names, each a UserDepositBean field name followed by a row number, and one of
' values at the same indexes. Row 0 is the user-level entry, rows 1 onward are one entry per
' deposit type in blocks of 32 slots, and a trailer carries the row count, login id and
' back-office id. A failed check shows a message and returns before the server is called, while a
' success reply raises ConsurnedUser and closes the form.
Imports CommonDialog
Imports Utilities
Imports Constants

Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Checks the input, fills the name and value arrays, and posts them. Every early Exit Sub
    ''' leaves the form open with nothing sent. Index 0 of the mtxtUser and mchkUser control arrays
    ''' is the user-level row. Index n of the mtxt and mchk arrays is deposit-type row n + 1.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim intPrevSecLvl As Integer
        Dim strMyString() As String
        ' Holds the count of loaded rows in edit mode and stays 0 in add mode. It is compared with
        ' mintDepositCount to size the arrays.
        Dim intPrevUserDepositId As Integer = 0
        Dim intDisRow As Integer
        Dim strOrderTypes As String
        Dim strMyResponse As String
        Dim strMyData() As String
        Dim StrDeposits() As String
        Dim intTotalParams, intTotalValues As Integer
        Dim strMySValues() As String
        ' intCurrCtlIndex is never changed from 0, so every user-level control is read at index 0.
        Dim i, k, intCurrCtlIndex, intDepositCurrentCount, intDepositsCount As Integer
        Dim arrValues As String
        Dim intDepositLevelCount As Integer
        Dim strUserDeposits As String = ""
        Dim intUserLevelCount As Integer

        ' intDisRow of 30 sizes the arrays. Together with intPrevSecLvl it places each
        ' deposit-type row at 30 * n + 2 * n = 32 * n, so row 2 starts at index 64.
        intDisRow = 30
        strMyResponse = ""
        intCurrCtlIndex = 0
        intDepositCurrentCount = 0
        k = 0
        i = 0

        ' The user must be picked in ctlUSBackOfficeId. A blank or spaces-only back-office id
        ' stops the save.
        If Me.ctlUSBackOfficeId.SubUserBackOfficeId.Trim.Length = 0 Then
            MyMessage.Show("Please enter LoginId or BackOfficeId for the User ", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If


        If mlngId = General.ADD_MODE Then
            ' In add mode, i counts the text boxes that sit directly in Me.Controls, matched by
            ' comparing the type name as a string, and k counts the blank ones. Boxes inside
            ' nested containers are not counted.
            For Each tmpTextBox As Control In Me.Controls
                If tmpTextBox.GetType().ToString() = General.TYPE_TEXT_BOX Then
                    i = i + 1
                    If tmpTextBox.Text.Trim() = "" Then
                        k = k + 1
                    End If
                End If
            Next

            ' If every counted box is blank, nothing is saved. This also holds when no box is
            ' found at all, since then i = k = 0.
            If i = k Then
                MyMessage.Show("Please enter values for atleast one level entry in User Deposits.", "", Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If
        End If

        ' Limits are on raw text length, spaces included. Amounts may have at most 11 characters
        ' and the two factors at most 5, so "123456789.00" (12 characters) is rejected.
        If mtxtUserOtherDeposits(intCurrCtlIndex).Text.Length >= 12 _
            Or mtxtUserManualCollateral(intCurrCtlIndex).Text.Length >= 12 _
            Or mtxtUserActualDepositAmount(intCurrCtlIndex).Text.Length >= 12 _
            Or mtxtUserMTMFactor(intCurrCtlIndex).Text.Length > 5 _
            Or mtxtUserAdhocDeposit(intCurrCtlIndex).Text.Length >= 12 _
            Or mtxtUserMultiplicationFactor(intCurrCtlIndex).Text.Length > 5 _
            Or mtxtUserMTMEffAmt(intCurrCtlIndex).Text.Length >= 12 _
            Or mtxtUserDepositAmount(intCurrCtlIndex).Text.Length >= 12 Then

            MyMessage.Show("Maxlength exceeded for values entered in Cash Deposit/ Adhoc Amt/ Multiplier/ MTM Multiplier/ MTM Limit in User Level Deposit Entry.", "", Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        ' Val would read a lone "-" as 0, so such an entry is rejected instead of being saved as
        ' zero.
        If mtxtUserOtherDeposits(intCurrCtlIndex).Text.Trim() = "-" Or mtxtUserManualCollateral(intCurrCtlIndex).Text.Trim() = "-" Or mtxtUserActualDepositAmount(intCurrCtlIndex).Text.Trim() = "-" Or mtxtUserMTMFactor(intCurrCtlIndex).Text.Trim() = "-" Or mtxtUserAdhocDeposit(intCurrCtlIndex).Text.Trim() = "-" Or mtxtUserMultiplicationFactor(intCurrCtlIndex).Text.Trim() = "-" Or mtxtUserMTMEffAmt(intCurrCtlIndex).Text.Trim() = "-" Then
            MyMessage.Show("Please remove '-' entered in Cash Deposit/ Adhoc Amt/ Multiplier/ MTM Multiplier/ MTM Limit in User Level Deposit Entry.", "", Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        ' A lone "." is rejected for the same reason, since Val would also read it as 0.
        If mtxtUserActualDepositAmount(intCurrCtlIndex).Text.Trim() = "." Or mtxtUserMTMFactor(intCurrCtlIndex).Text.Trim() = "." Or mtxtUserAdhocDeposit(intCurrCtlIndex).Text.Trim() = "." Or mtxtUserMultiplicationFactor(intCurrCtlIndex).Text.Trim() = "." Or mtxtUserMTMEffAmt(intCurrCtlIndex).Text.Trim() = "." Then
            MyMessage.Show("Please remove '.' entered in Cash Deposit/ Adhoc Amt/ Multiplier/ MTM Multiplier/ MTM Limit in User Level Deposit Entry.", "", Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        ' With Delete checked, Multiplier and Cash Deposit must both be filled. If only one is
        ' filled, the message is shown and focus goes to the empty box; if both are blank, only
        ' the message is shown. The checks run when at least one of the two controls exists.
        If mchkUserDelete(intCurrCtlIndex).Checked = True Then
            If Not (mtxtUserMultiplicationFactor(intCurrCtlIndex) Is Nothing And mtxtUserActualDepositAmount(intCurrCtlIndex) Is Nothing) Then
                If mtxtUserMultiplicationFactor(intCurrCtlIndex).Text.Trim() <> "" Or mtxtUserActualDepositAmount(intCurrCtlIndex).Text.Trim() <> "" Then
                    If mtxtUserMultiplicationFactor(intCurrCtlIndex).Text.Trim() = "" And mtxtUserActualDepositAmount(intCurrCtlIndex).Text.Trim() <> "" Or mtxtUserMultiplicationFactor(intCurrCtlIndex).Text.Trim() <> "" And mtxtUserActualDepositAmount(intCurrCtlIndex).Text.Trim() = "" Then
                        MyMessage.Show("Enter value for Cash Deposit/Multiplier at User level Deposit", "", Me.Text, CustomDialogIcons.Exclamation)

                        If mtxtUserMultiplicationFactor(intCurrCtlIndex).Text.Trim() = "" Then
                            mtxtUserMultiplicationFactor(intCurrCtlIndex).Focus()
                        End If

                        If mtxtUserActualDepositAmount(intCurrCtlIndex).Text.Trim() = "" Then
                            mtxtUserActualDepositAmount(intCurrCtlIndex).Focus()
                        End If
                        Exit Sub
                    ElseIf CDbl(mtxtUserMultiplicationFactor(intCurrCtlIndex).Text.Trim()) <> 0 And mtxtUserActualDepositAmount(intCurrCtlIndex).Text.Trim() = "" Then
                        MyMessage.Show("Enter value for Cash Deposit/Multiplier at User level Deposit", "", Me.Text, CustomDialogIcons.Exclamation)

                        If mtxtUserActualDepositAmount(intCurrCtlIndex).Text.Trim() = "" Then
                            mtxtUserActualDepositAmount(intCurrCtlIndex).Focus()
                        End If
                        Exit Sub
                    End If
                Else
                    MyMessage.Show("Enter value for Cash Deposit/Multiplier at User level Deposit", "", Me.Text, CustomDialogIcons.Exclamation)
                    Exit Sub
                End If
            End If
        End If

        ' In add mode the user id comes from the selector. In edit mode it is replaced by the UsId
        ' of the first data row in mobjPreviousRH.
        strUserDeposits = Me.ctlUSBackOfficeId.SubSelectedUserID

        If mlngId <> General.ADD_MODE Then
            ' Counts the loaded rows after ROW_DATA_START, less one.
            intPrevUserDepositId = mobjPreviousRH.numberOfRecords() - General.ROW_DATA_START - 1
            strUserDeposits = mobjPreviousRH.getFieldByName(General.ROW_DATA_START, UserDepositBean.f_UsId)
        End If

        ' Takes the larger count. For example, 3 and 5 give 5, so the arrays are first dimensioned
        ' to upper bound 30 * 5 + 6 = 156.
        If mintDepositCount > intPrevUserDepositId Then
            intUserLevelCount = mintDepositCount
        Else
            intUserLevelCount = intPrevUserDepositId
        End If

        If mblnShowSecurities = True Then
            intDepositLevelCount = mintSecurityDepositLevel * 10
        ElseIf mintCommodityDepositLevel > 0 Then
            intDepositLevelCount = 10
        End If

        If mintCommodityDepositLevel > 0 Then
            intDepositLevelCount = intDepositLevelCount + mintCommodityDepositLevel
        End If

        ' The order-type string built from lbxOrderType goes into slot 3 of every row, user-level
        ' and deposit-type alike.
        strOrderTypes = GetOrderTypes(lbxOrderType)

        ' This first sizing is only a starting point. The deposit-type loop resizes both arrays
        ' with Preserve to fit each row it writes.
        ReDim strMySValues(intDisRow * intUserLevelCount + 6)
        ReDim StrDeposits(intDisRow * intUserLevelCount + 6)


        intTotalValues = 0

        ' arrValues is a String, so the 0 becomes the suffix "0" and the user-level names read as,
        ' for example, f_Id followed by "0".
        arrValues = 0
        intDepositLevelCount = 0

        ' Slots 0 to 31 of a block name the fields, and the value for each name sits at the same
        ' index in StrDeposits, so the two arrays must stay aligned slot for slot. Slots given no
        ' value, such as Id, Category, Exchange and the audit fields of row 0, stay Nothing.
        strMySValues(intTotalValues + 0) = (UserDepositBean.f_Id & arrValues)
        strMySValues(intTotalValues + 1) = (UserDepositBean.f_UsId & arrValues)
        strMySValues(intTotalValues + 2) = (UserDepositBean.f_DepositLevel & arrValues)
        strMySValues(intTotalValues + 3) = (UserDepositBean.f_OrderType & arrValues)
        strMySValues(intTotalValues + 4) = (UserDepositBean.f_Category & arrValues)
        strMySValues(intTotalValues + 5) = (UserDepositBean.f_Exchange & arrValues)
        strMySValues(intTotalValues + 6) = (UserDepositBean.f_Market & arrValues)
        strMySValues(intTotalValues + 7) = (UserDepositBean.f_Segment & arrValues)
        strMySValues(intTotalValues + 8) = (UserDepositBean.f_Deposit & arrValues)
        strMySValues(intTotalValues + 9) = (UserDepositBean.f_Field1 & arrValues)
        strMySValues(intTotalValues + 10) = (UserDepositBean.f_Field2 & arrValues)
        strMySValues(intTotalValues + 11) = (UserDepositBean.f_Field3 & arrValues)
        strMySValues(intTotalValues + 12) = (UserDepositBean.f_Field4 & arrValues)
        strMySValues(intTotalValues + 13) = (UserDepositBean.f_CreatedBy & arrValues)
        strMySValues(intTotalValues + 14) = (UserDepositBean.f_CreatedAt & arrValues)
        strMySValues(intTotalValues + 15) = (UserDepositBean.f_LastUpdatedBy & arrValues)
        strMySValues(intTotalValues + 16) = (UserDepositBean.f_LastUpdatedAt & arrValues)
        strMySValues(intTotalValues + 17) = (UserDepositBean.f_RowState & arrValues)
        strMySValues(intTotalValues + 18) = (UserDepositBean.f_Amount1 & arrValues)
        strMySValues(intTotalValues + 19) = (UserDepositBean.f_Amount2 & arrValues)
        strMySValues(intTotalValues + 20) = (UserDepositBean.f_AdhocDeposit & arrValues)
        strMySValues(intTotalValues + 21) = (UserDepositBean.f_BankTransferAmount & arrValues)
        strMySValues(intTotalValues + 22) = (UserDepositBean.f_LedgerAmount & arrValues)
        strMySValues(intTotalValues + 23) = (UserDepositBean.f_NonCashComponent & arrValues)
        strMySValues(intTotalValues + 24) = (UserDepositBean.f_Amount3 & arrValues)
        strMySValues(intTotalValues + 25) = (UserDepositBean.f_MarkToMarketFactor & arrValues)
        strMySValues(intTotalValues + 26) = (UserDepositBean.f_ValidTill & arrValues)
        strMySValues(intTotalValues + 27) = (UserDepositBean.f_Field5 & arrValues)
        strMySValues(intTotalValues + 28) = (UserDepositBean.f_Field6 & arrValues)
        strMySValues(intTotalValues + 29) = (UserDepositBean.f_Field7 & arrValues)
        strMySValues(intTotalValues + 30) = (UserDepositBean.f_ManualCollateral & arrValues)
        strMySValues(intTotalValues + 31) = (UserDepositBean.f_OtherDeposits & arrValues)


        StrDeposits(intTotalValues + 1) = strUserDeposits
        ' The user-level row always gets deposit level 0 and no category, exchange, market or
        ' segment. Numbers assigned here are stored as strings because StrDeposits is a String
        ' array.
        StrDeposits(intTotalValues + 2) = 0
        StrDeposits(intTotalValues + 3) = (strOrderTypes)
        If Not mtxtUserDepositAmount(intCurrCtlIndex) Is Nothing Then
            ' Val reads the leading number and gives 0 for blank text. The result is rounded to 2
            ' decimals and then scaled by AMOUNT_FACTOR, so "12.456" is stored as 12.46 times that
            ' factor.
            StrDeposits(intTotalValues + 8) = Math.Round(Val(mtxtUserDepositAmount(intCurrCtlIndex).Text.Trim()), 2) * General.AMOUNT_FACTOR
        End If

        If Not mtxtUserActualDepositAmount(intCurrCtlIndex) Is Nothing Then
            StrDeposits(intTotalValues + 18) = Math.Round(Val(mtxtUserActualDepositAmount(intCurrCtlIndex).Text.Trim()), 2) * General.AMOUNT_FACTOR
        End If

        If Not mtxtUserMultiplicationFactor(intCurrCtlIndex) Is Nothing Then
            ' Factors are scaled by AMOUNT_FACTOR but not rounded, unlike the amounts.
            StrDeposits(intTotalValues + 19) = Val(mtxtUserMultiplicationFactor(intCurrCtlIndex).Text.Trim()) * General.AMOUNT_FACTOR
        End If

        If Not mtxtUserAdhocDeposit(intCurrCtlIndex) Is Nothing Then
            StrDeposits(intTotalValues + 20) = Math.Round(Val(mtxtUserAdhocDeposit(intCurrCtlIndex).Text.Trim()), 2) * General.AMOUNT_FACTOR
        End If

        ' A blank MTM factor or MTM limit is stored as -1, which keeps it apart from an entered 0.
        ' The blank test uses the untrimmed text, so text of only spaces goes through Val and is
        ' stored as 0.
        If Not mtxtUserMTMFactor(intCurrCtlIndex) Is Nothing Then
            If mtxtUserMTMFactor(intCurrCtlIndex).Text = "" Then
                StrDeposits(intTotalValues + 25) = -1
            Else
                StrDeposits(intTotalValues + 25) = Val(mtxtUserMTMFactor(intCurrCtlIndex).Text.Trim()) * General.AMOUNT_FACTOR
            End If
        End If

        If Not mtxtUserMTMEffAmt(intCurrCtlIndex) Is Nothing Then
            If mtxtUserMTMEffAmt(intCurrCtlIndex).Text = "" Then
                StrDeposits(intTotalValues + 27) = -1
            Else
                StrDeposits(intTotalValues + 27) = CDec(Math.Round(Val(mtxtUserMTMEffAmt(intCurrCtlIndex).Text.Trim()), 2) * General.AMOUNT_FACTOR)
            End If
        End If

        ' Slot 28 is a sum of flags: 1 for add adhoc, plus 2 for manual collateral, plus 4 for
        ' other deposits. With adhoc and other deposits checked it is 1 + 4 = 5. The adhoc step
        ' must run first because it sets the slot, and the later steps add to it by reading it
        ' back with Val.
        If Not mchkUserAddAdhoc(intCurrCtlIndex) Is Nothing Then
            If mchkUserAddAdhoc(intCurrCtlIndex).Checked = True Then
                StrDeposits(intTotalValues + 28) = 1
            Else
                StrDeposits(intTotalValues + 28) = 0
            End If
        End If

        If Not mchkUserAddAdhocToMTM(intCurrCtlIndex) Is Nothing Then
            If mchkUserAddAdhocToMTM(intCurrCtlIndex).Checked = True Then
                StrDeposits(intTotalValues + 29) = 1
            Else
                StrDeposits(intTotalValues + 29) = 0
            End If
        End If

        If Not mchkUserManualCollateral(intCurrCtlIndex) Is Nothing Then
            If mchkUserManualCollateral(intCurrCtlIndex).Checked = True Then
                StrDeposits(intTotalValues + 28) = Val(StrDeposits(intTotalValues + 28)) + 2
            End If
        End If

        If Not mchkUserOtherDeposits(intCurrCtlIndex) Is Nothing Then
            If mchkUserOtherDeposits(intCurrCtlIndex).Checked = True Then
                StrDeposits(intTotalValues + 28) = Val(StrDeposits(intTotalValues + 28)) + 4
            End If
        End If

        ' When all three boxes exist and none is checked, the slot is forced to 0.
        If Not mchkUserAddAdhoc(intCurrCtlIndex) Is Nothing AndAlso Not mchkUserManualCollateral(intCurrCtlIndex) Is Nothing AndAlso Not mchkUserOtherDeposits(intCurrCtlIndex) Is Nothing Then
            If mchkUserAddAdhoc(intCurrCtlIndex).Checked = False AndAlso mchkUserManualCollateral(intCurrCtlIndex).Checked = False AndAlso mchkUserOtherDeposits(intCurrCtlIndex).Checked = False Then
                StrDeposits(intTotalValues + 28) = 0
            End If
        End If

        ' Slot 29 uses the same 1, 2, 4 sum for what is added to MTM: adhoc, manual collateral and
        ' other deposits. Only manual collateral and other deposits checked gives 2 + 4 = 6.
        If Not mchkUserAddManualCollToMTM(intCurrCtlIndex) Is Nothing Then
            If mchkUserAddManualCollToMTM(intCurrCtlIndex).Checked = True Then
                StrDeposits(intTotalValues + 29) = Val(StrDeposits(intTotalValues + 29)) + 2
            End If
        End If

        If Not mchkUserAddOtherDepToMTM(intCurrCtlIndex) Is Nothing Then
            If mchkUserAddOtherDepToMTM(intCurrCtlIndex).Checked = True Then
                StrDeposits(intTotalValues + 29) = Val(StrDeposits(intTotalValues + 29)) + 4
            End If
        End If

        If Not mchkUserAddAdhocToMTM(intCurrCtlIndex) Is Nothing AndAlso Not mchkUserAddManualCollToMTM(intCurrCtlIndex) Is Nothing AndAlso Not mchkUserAddOtherDepToMTM(intCurrCtlIndex) Is Nothing Then
            If mchkUserAddAdhocToMTM(intCurrCtlIndex).Checked = False AndAlso mchkUserAddManualCollToMTM(intCurrCtlIndex).Checked = False AndAlso mchkUserAddOtherDepToMTM(intCurrCtlIndex).Checked = False Then
                StrDeposits(intTotalValues + 29) = 0
            End If
        End If

        ' Manual collateral and other deposit amounts go to slots 30 and 31, rounded and scaled
        ' like the other amounts.
        If Not mtxtUserManualCollateral(intCurrCtlIndex) Is Nothing Then
            StrDeposits(intTotalValues + 30) = Math.Round(Val(mtxtUserManualCollateral(intCurrCtlIndex).Text.Trim()), 2) * General.AMOUNT_FACTOR
        End If

        If Not mtxtUserOtherDeposits(intCurrCtlIndex) Is Nothing Then
            StrDeposits(intTotalValues + 31) = Math.Round(Val(mtxtUserOtherDeposits(intCurrCtlIndex).Text.Trim()), 2) * General.AMOUNT_FACTOR
        End If

        ' Slot 17 (RowState) is set to 1 only when Delete is checked and is otherwise left unset.
        If mchkUserDelete(intCurrCtlIndex).Checked = True Then
            StrDeposits(intTotalValues + 17) = 1
        End If

        ' Counts the user-level row. The deposit-type rows are added after the loop, and the total
        ' is sent as the row count.
        intDepositsCount = 1

        ' Deposit-type rows are sent only when both level combos are past their first entry.
        ' Otherwise the request carries the user-level row alone.
        If cboDepositLevel.SelectedIndex > 0 And cboCommodityDepositLevel.SelectedIndex > 0 Then
            intPrevSecLvl = 2

            ' Each label in mlblDepositType is one row, numbered from 1 in the name suffix.
            ' intPrevSecLvl starts at 2 and grows by 2, so row 1 starts at 30 + 2 = 32 and row 2
            ' at 60 + 4 = 64.
            For intCurrentCount As Integer = 0 To mlblDepositType.Length - 1
                intDepositCurrentCount = intCurrentCount + 1
                intTotalValues = intDepositCurrentCount * intDisRow + intPrevSecLvl
                arrValues = intDepositCurrentCount

                ' The level is the same for every row: security level times 10 when securities are
                ' shown, or 10 when only a commodity level exists, plus the commodity level.
                ' Security 2 with commodity 3 gives 23. When neither case applies, it keeps its
                ' previous value.
                If mblnShowSecurities = True Then
                    intDepositLevelCount = mintSecurityDepositLevel * 10
                ElseIf mintCommodityDepositLevel > 0 Then
                    intDepositLevelCount = 10
                End If

                If mintCommodityDepositLevel > 0 Then
                    intDepositLevelCount = intDepositLevelCount + mintCommodityDepositLevel
                End If

                ' The upper bound, offset + 32, covers this row's slots 0 to 31 plus one more, and
                ' that extra slot becomes the next row's slot 0. Preserve keeps the rows already
                ' written but can also shrink arrays first sized larger.
                ReDim Preserve strMySValues(intTotalValues + 29 + 3)
                ReDim Preserve StrDeposits(intTotalValues + 29 + 3)

                strMySValues(intTotalValues + 0) = (UserDepositBean.f_Id & arrValues)
                strMySValues(intTotalValues + 1) = (UserDepositBean.f_UsId & arrValues)
                strMySValues(intTotalValues + 2) = (UserDepositBean.f_DepositLevel & arrValues)
                strMySValues(intTotalValues + 3) = (UserDepositBean.f_OrderType & arrValues)
                strMySValues(intTotalValues + 4) = (UserDepositBean.f_Category & arrValues)
                strMySValues(intTotalValues + 5) = (UserDepositBean.f_Exchange & arrValues)
                strMySValues(intTotalValues + 6) = (UserDepositBean.f_Market & arrValues)
                strMySValues(intTotalValues + 7) = (UserDepositBean.f_Segment & arrValues)
                strMySValues(intTotalValues + 8) = (UserDepositBean.f_Deposit & arrValues)
                strMySValues(intTotalValues + 9) = (UserDepositBean.f_Field1 & arrValues)
                strMySValues(intTotalValues + 10) = (UserDepositBean.f_Field2 & arrValues)
                strMySValues(intTotalValues + 11) = (UserDepositBean.f_Field3 & arrValues)
                strMySValues(intTotalValues + 12) = (UserDepositBean.f_Field4 & arrValues)
                strMySValues(intTotalValues + 13) = (UserDepositBean.f_CreatedBy & arrValues)
                strMySValues(intTotalValues + 14) = (UserDepositBean.f_CreatedAt & arrValues)
                strMySValues(intTotalValues + 15) = (UserDepositBean.f_LastUpdatedBy & arrValues)
                strMySValues(intTotalValues + 16) = (UserDepositBean.f_LastUpdatedAt & arrValues)
                strMySValues(intTotalValues + 17) = (UserDepositBean.f_RowState & arrValues)
                strMySValues(intTotalValues + 18) = (UserDepositBean.f_Amount1 & arrValues)
                strMySValues(intTotalValues + 19) = (UserDepositBean.f_Amount2 & arrValues)
                strMySValues(intTotalValues + 20) = (UserDepositBean.f_AdhocDeposit & arrValues)
                strMySValues(intTotalValues + 21) = (UserDepositBean.f_BankTransferAmount & arrValues)
                strMySValues(intTotalValues + 22) = (UserDepositBean.f_LedgerAmount & arrValues)
                strMySValues(intTotalValues + 23) = (UserDepositBean.f_NonCashComponent & arrValues)
                strMySValues(intTotalValues + 24) = (UserDepositBean.f_Amount3 & arrValues)
                strMySValues(intTotalValues + 25) = (UserDepositBean.f_MarkToMarketFactor & arrValues)
                strMySValues(intTotalValues + 26) = (UserDepositBean.f_ValidTill & arrValues)
                strMySValues(intTotalValues + 27) = (UserDepositBean.f_Field5 & arrValues)
                strMySValues(intTotalValues + 28) = (UserDepositBean.f_Field6 & arrValues)
                strMySValues(intTotalValues + 29) = (UserDepositBean.f_Field7 & arrValues)
                strMySValues(intTotalValues + 30) = (UserDepositBean.f_ManualCollateral & arrValues)
                strMySValues(intTotalValues + 31) = (UserDepositBean.f_OtherDeposits & arrValues)


                StrDeposits(intTotalValues + 1) = strUserDeposits
                StrDeposits(intTotalValues + 2) = intDepositLevelCount
                StrDeposits(intTotalValues + 3) = (strOrderTypes)

                If Not mtxtDepositAmount(intCurrentCount) Is Nothing Then

                    ' The tag is split as category|exchange|market|segment and must have at least
                    ' four parts, since index 3 is read below.
                    strMyString = CStr(mtxtDepositAmount(intCurrentCount).Tag).Split("|")

                    ' CInt(7) & CInt(7) joins to the string "77" and is compared as the number 77,
                    ' so category selection is skipped only at level 77, such as security level 7
                    ' shown with commodity level 7. In that case the category slot stays unset,
                    ' while exchange, market and segment are still copied.
                    If intDepositLevelCount <> (CInt(7) & CInt(7)) Then
                        ' With no exchange and no market, the tag's own category is used. ZALVITRO, NSE
                        ' and USE default to securities unless the market is commodities. Other
                        ' exchanges default to commodities unless a non-commodity market is given.
                        If strMyString(1) = "" And strMyString(2) = "" Then
                            StrDeposits(intTotalValues + 4) = (strMyString(0))
                        ElseIf strMyString(1) = General.EX_ZALVITRO_VALUE Or strMyString(1) = General.EX_NSE_VALUE Or strMyString(1) = General.EX_USE_VALUE Then
                            If strMyString(2) = "" Then
                                StrDeposits(intTotalValues + 4) = (CATEGORY_SECURITIES)
                            ElseIf strMyString(2) = General.MKT_COMMODITIES_VALUE Then
                                StrDeposits(intTotalValues + 4) = (CATEGORY_COMMODITIES)
                            Else
                                StrDeposits(intTotalValues + 4) = (CATEGORY_SECURITIES)
                            End If
                        Else
                            If strMyString(2) = "" Then
                                StrDeposits(intTotalValues + 4) = (CATEGORY_COMMODITIES)
                            ElseIf strMyString(2) = General.MKT_COMMODITIES_VALUE Then
                                StrDeposits(intTotalValues + 4) = (CATEGORY_COMMODITIES)
                            Else
                                StrDeposits(intTotalValues + 4) = (CATEGORY_SECURITIES)
                            End If
                        End If

                        ' When both combos are at index 2, a ZALVITRO or NSE row takes its category
                        ' from the tag: 1 for securities, 2 for commodities. Any other number
                        ' keeps the earlier choice, and CDbl throws if the tag value is not
                        ' numeric.
                        If cboDepositLevel.SelectedIndex = 2 AndAlso cboCommodityDepositLevel.SelectedIndex = 2 Then
                            If (strMyString(1) = General.EX_ZALVITRO_VALUE OrElse strMyString(1) = General.EX_NSE_VALUE) And Not String.IsNullOrEmpty(strMyString(0)) Then
                                If CDbl(strMyString(0)) = 1 Then
                                    StrDeposits(intTotalValues + 4) = (CATEGORY_SECURITIES)
                                ElseIf CDbl(strMyString(0)) = 2 Then
                                    StrDeposits(intTotalValues + 4) = (CATEGORY_COMMODITIES)
                                End If
                            End If
                        End If
                    End If
                    ' Exchange, market and segment come straight from the tag. If the
                    ' deposit-amount box is missing, this whole block is skipped and those slots
                    ' stay unset.
                    StrDeposits(intTotalValues + 5) = (strMyString(1))
                    StrDeposits(intTotalValues + 6) = (strMyString(2))
                    StrDeposits(intTotalValues + 7) = (strMyString(3))
                    StrDeposits(intTotalValues + 8) = Math.Round(Val(mtxtDepositAmount(intCurrentCount).Text.Trim()), 2) * General.AMOUNT_FACTOR
                End If


                If Not mtxtActualDepositAmount(intCurrentCount) Is Nothing Then
                    StrDeposits(intTotalValues + 18) = Math.Round(Val(mtxtActualDepositAmount(intCurrentCount).Text.Trim()), 2) * General.AMOUNT_FACTOR
                End If

                ' A row is checked only after its first values are written. Any failure still
                ' returns before the server call, so one bad row stops the whole save.
                If mtxtManualCollateral(intCurrentCount).Text.Length >= 12 _
                    Or mtxtOtherDeposits(intCurrentCount).Text.Length >= 12 _
                    Or mtxtActualDepositAmount(intCurrentCount).Text.Length >= 12 _
                    Or mtxtMTMFactor(intCurrentCount).Text.Length > 5 _
                    Or mtxtAdhocDeposit(intCurrentCount).Text.Length >= 12 _
                    Or mtxtMultiplicationFactor(intCurrentCount).Text.Length > 5 _
                    Or mtxtMTMEffAmt(intCurrentCount).Text.Length >= 12 _
                    Or mtxtDepositAmount(intCurrentCount).Text.Length >= 12 Then

                    MyMessage.Show("Maxlength exceeded for values entered in Cash Deposit/ Adhoc Amt/ Multiplier/ MTM Multiplier/ MTM Limit in Other Level Deposit Entry.", "", Me.Text, CustomDialogIcons.Exclamation)
                    Exit Sub
                End If

                If mtxtActualDepositAmount(intCurrentCount).Text.Trim() = "-" Or mtxtMTMFactor(intCurrentCount).Text.Trim() = "-" Or mtxtAdhocDeposit(intCurrentCount).Text.Trim() = "-" Or mtxtMultiplicationFactor(intCurrentCount).Text.Trim() = "-" Or mtxtMTMEffAmt(intCurrentCount).Text.Trim() = "-" Then
                    MyMessage.Show("Please remove '-' entered in Cash Deposit/ Adhoc Amt/ Multiplier/ MTM Multiplier/ MTM Limit in Other Level Deposit Entry.", "", Me.Text, CustomDialogIcons.Exclamation)
                    Exit Sub
                End If

                If mtxtActualDepositAmount(intCurrentCount).Text.Trim() = "." Or mtxtMTMFactor(intCurrentCount).Text.Trim() = "." Or mtxtAdhocDeposit(intCurrentCount).Text.Trim() = "." Or mtxtMultiplicationFactor(intCurrentCount).Text.Trim() = "." Or mtxtMTMEffAmt(intCurrentCount).Text.Trim() = "." Then
                    MyMessage.Show("Please remove '.' entered in Cash Deposit/ Adhoc Amt/ Multiplier/ MTM Multiplier/ MTM Limit in Other Level Deposit Entry.", "", Me.Text, CustomDialogIcons.Exclamation)
                    Exit Sub
                End If

                ' Same Delete rule as the user-level row: Multiplier and Cash Deposit must both be
                ' filled.
                If mchkDelete(intCurrentCount).Checked = True Then
                    If Not (mtxtActualDepositAmount(intCurrentCount) Is Nothing And mtxtMultiplicationFactor(intCurrentCount) Is Nothing) Then
                        If mtxtMultiplicationFactor(intCurrentCount).Text.Trim() <> "" Or mtxtActualDepositAmount(intCurrentCount).Text.Trim() <> "" Then
                            If mtxtMultiplicationFactor(intCurrentCount).Text.Trim() = "" And mtxtActualDepositAmount(intCurrentCount).Text.Trim() <> "" Or mtxtMultiplicationFactor(intCurrentCount).Text.Trim() <> "" And mtxtActualDepositAmount(intCurrentCount).Text.Trim() = "" Then
                                MyMessage.Show("Enter value for Cash Deposit/Multiplier at Other level Deposit", "", Me.Text, CustomDialogIcons.Exclamation)

                                If mtxtMultiplicationFactor(intCurrentCount).Text.Trim() = "" Then
                                    mtxtMultiplicationFactor(intCurrentCount).Focus()
                                End If

                                If mtxtActualDepositAmount(intCurrentCount).Text.Trim() = "" Then
                                    mtxtActualDepositAmount(intCurrentCount).Focus()
                                End If
                                Exit Sub
                            ElseIf CDbl(mtxtMultiplicationFactor(intCurrentCount).Text.Trim()) <> 0 And mtxtActualDepositAmount(intCurrentCount).Text.Trim() = "" Then
                                MyMessage.Show("Enter value for Cash Deposit/Multiplier at Other level Deposit", "", Me.Text, CustomDialogIcons.Exclamation)

                                If mtxtActualDepositAmount(intCurrentCount).Text.Trim() = "" Then
                                    mtxtActualDepositAmount(intCurrentCount).Focus()
                                End If
                                Exit Sub
                            End If
                        Else
                            MyMessage.Show("Enter value for Cash Deposit/Multiplier at Other level Deposit", "", Me.Text, CustomDialogIcons.Exclamation)
                            Exit Sub
                        End If
                    End If
                End If

                If Not mtxtMultiplicationFactor(intCurrentCount) Is Nothing Then
                    StrDeposits(intTotalValues + 19) = Val(mtxtMultiplicationFactor(intCurrentCount).Text.Trim()) * General.AMOUNT_FACTOR
                End If

                If Not mtxtAdhocDeposit(intCurrentCount) Is Nothing Then
                    StrDeposits(intTotalValues + 20) = Math.Round(Val(mtxtAdhocDeposit(intCurrentCount).Text.Trim()), 2) * General.AMOUNT_FACTOR
                End If

                ' A blank factor or limit again becomes -1, and a filled one is scaled, with only
                ' the limit rounded to 2 decimals first.
                If Not mtxtMTMFactor(intCurrentCount) Is Nothing Then
                    If mtxtMTMFactor(intCurrentCount).Text = "" Then
                        StrDeposits(intTotalValues + 25) = -1
                    Else
                        StrDeposits(intTotalValues + 25) = Val(mtxtMTMFactor(intCurrentCount).Text.Trim()) * General.AMOUNT_FACTOR
                    End If
                End If

                If Not mtxtMTMEffAmt(intCurrentCount) Is Nothing Then
                    If mtxtMTMEffAmt(intCurrentCount).Text = "" Then
                        StrDeposits(intTotalValues + 27) = -1
                    Else
                        StrDeposits(intTotalValues + 27) = CDec(Math.Round(Val(mtxtMTMEffAmt(intCurrentCount).Text.Trim()), 2) * General.AMOUNT_FACTOR)
                    End If
                End If

                ' Slots 28 and 29 follow the same 1, 2, 4 flag sums as the user-level row. Each
                ' one is set by its adhoc box before the other two boxes add to it.
                If Not mchkAddAdhoc(intCurrentCount) Is Nothing Then
                    If mchkAddAdhoc(intCurrentCount).Checked = True Then
                        StrDeposits(intTotalValues + 28) = 1
                    Else
                        StrDeposits(intTotalValues + 28) = 0
                    End If
                End If

                If Not mchkAddAdhocToMTM(intCurrentCount) Is Nothing Then
                    If mchkAddAdhocToMTM(intCurrentCount).Checked = True Then
                        StrDeposits(intTotalValues + 29) = 1
                    Else
                        StrDeposits(intTotalValues + 29) = 0
                    End If
                End If

                If Not mchkDelete(intCurrentCount) Is Nothing Then
                    If mchkDelete(intCurrentCount).Checked = True Then
                        StrDeposits(intTotalValues + 17) = 1
                    End If
                End If

                If Not mchkManualCollateral(intCurrentCount) Is Nothing Then
                    If mchkManualCollateral(intCurrentCount).Checked = True Then
                        StrDeposits(intTotalValues + 28) = Val(StrDeposits(intTotalValues + 28)) + 2
                    End If
                End If

                If Not mchkOtherDeposits(intCurrentCount) Is Nothing Then
                    If mchkOtherDeposits(intCurrentCount).Checked = True Then
                        StrDeposits(intTotalValues + 28) = Val(StrDeposits(intTotalValues + 28)) + 4
                    End If
                End If

                If Not mchkAddAdhoc(intCurrentCount) Is Nothing AndAlso Not mchkManualCollateral(intCurrentCount) Is Nothing AndAlso Not mchkOtherDeposits(intCurrentCount) Is Nothing Then
                    If mchkAddAdhoc(intCurrentCount).Checked = False AndAlso mchkManualCollateral(intCurrentCount).Checked = False AndAlso mchkOtherDeposits(intCurrentCount).Checked = False Then
                        StrDeposits(intTotalValues + 28) = 0
                    End If
                End If

                If Not mchkAddManualCollToMTM(intCurrentCount) Is Nothing Then
                    If mchkAddManualCollToMTM(intCurrentCount).Checked = True Then
                        StrDeposits(intTotalValues + 29) = Val(StrDeposits(intTotalValues + 29)) + 2
                    End If
                End If

                If Not mchkAddOtherDepToMTM(intCurrentCount) Is Nothing Then
                    If mchkAddOtherDepToMTM(intCurrentCount).Checked = True Then
                        StrDeposits(intTotalValues + 29) = Val(StrDeposits(intTotalValues + 29)) + 4
                    End If
                End If

                If Not mchkAddAdhocToMTM(intCurrentCount) Is Nothing AndAlso Not mchkAddManualCollToMTM(intCurrentCount) Is Nothing AndAlso Not mchkAddOtherDepToMTM(intCurrentCount) Is Nothing Then
                    If mchkAddAdhocToMTM(intCurrentCount).Checked = False AndAlso mchkAddManualCollToMTM(intCurrentCount).Checked = False AndAlso mchkAddOtherDepToMTM(intCurrentCount).Checked = False Then
                        StrDeposits(intTotalValues + 29) = 0
                    End If
                End If

                If Not mtxtManualCollateral(intCurrentCount) Is Nothing Then
                    StrDeposits(intTotalValues + 30) = Math.Round(Val(mtxtManualCollateral(intCurrentCount).Text.Trim()), 2) * General.AMOUNT_FACTOR
                End If

                If Not mtxtOtherDeposits(intCurrentCount) Is Nothing Then
                    StrDeposits(intTotalValues + 31) = Math.Round(Val(mtxtOtherDeposits(intCurrentCount).Text.Trim()), 2) * General.AMOUNT_FACTOR
                End If

                ' Moves the extra offset on by 2, so the next row starts 32 slots after this one.
                intPrevSecLvl += 2
            Next

            ' For example, three deposit types give 1 + 3 = 4 rows.
            intDepositsCount += mlblDepositType.Length
        End If

        ' The trailer is appended at the current end of both arrays, which have equal lengths
        ' here. Five slots are added but only the first three are filled: row count, login id and
        ' back-office id.
        intTotalParams = strMySValues.Length
        intTotalValues = StrDeposits.Length

        ReDim Preserve strMySValues(strMySValues.Length + 4)
        ReDim Preserve StrDeposits(StrDeposits.Length + 4)

        strMySValues(intTotalParams + 0) = (UserConstants.PARAMROWCOUNT)
        strMySValues(intTotalParams + 1) = (UserBean.f_LoginId)
        strMySValues(intTotalParams + 2) = (UserBean.f_BackOfficeId)
        StrDeposits(intTotalValues + 0) = (intDepositsCount)
        StrDeposits(intTotalValues + 1) = Me.ctlUSBackOfficeId.SubUserLoginId
        StrDeposits(intTotalValues + 2) = Me.ctlUSBackOfficeId.SubUserBackOfficeId

        ' Add and edit both post to the same edit servlet with the same arguments. A thrown
        ' exception shows its message and leaves the form open.
        Try
            If mlngId = General.ADD_MODE Then
                strMyResponse = modMDI.GetDataFromServer(UserDepositBean.SERVLET_NAME_USERDEPOSIT_EDIT, strMySValues, StrDeposits, False, Nothing, False, "")
            Else
                strMyResponse = modMDI.GetDataFromServer(UserDepositBean.SERVLET_NAME_USERDEPOSIT_EDIT, strMySValues, StrDeposits, False, Nothing, False, "")
            End If
        Catch objException As Exception
            MyMessage.Show(objException.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Exit Sub
        End Try

        ' The reply is split on "|". Part 0 must equal SUCCESS_FLAG; otherwise part 1 is shown as
        ' the error text.
        strMyData = strMyResponse.Split("|")
        If strMyData(0) <> General.SUCCESS_FLAG Then
            MyMessage.Show(strMyData(1).ToString(), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        If mlngId = General.ADD_MODE Then
            MyMessage.Show("Successfully Added", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        Else
            MyMessage.Show("Successfully Updated", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End If

        ' Reached only after the server reports success. It raises ConsurnedUser with the trimmed
        ' user detail, then closes the form.
        RaiseEvent ConsurnedUser(Me.ctlUSBackOfficeId.SubUserDetail.Trim())
        Me.Close()
    End Sub

End Class
