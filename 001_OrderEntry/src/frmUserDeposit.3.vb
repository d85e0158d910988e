' Builds the user-level row of the deposit form. Detail id arrays for the securities and
' commodities levels are gathered through GetUserDepositLevelDetails. A label, amount, collateral
' and factor boxes and check boxes are then created or reused at fixed columns. Controls sit in
' module-level arrays indexed by row, and the editable ones are wired to ComputeUserDepositAmount,
' so typing or ticking triggers a recomputation. Detail ids are stored pipe-delimited in the Tag
' of the read-only deposit amount box, and boxes are locked for blocked deposits or when amounts
' may not change outside add mode. Nothing is built unless mblnConstructForm is True.
Option Strict Off
Option Explicit On

Imports System
Imports GUI
Imports Utilities

Partial Public Class frmUserDeposit
    Inherits cmpForm


    ''' <summary>
    ''' Takes the security and commodity deposit levels for the user. A level of zero means that
    ''' category adds no entries, and both at zero asks GetUserDepositLevelDetails for level-0
    ''' entries instead. Nothing is returned: results are left in the form's control arrays, in
    ''' mintDepositCount and in the Tag of the deposit amount box.
    ''' </summary>
    Private Sub ConstructUserLevelForm(ByVal pintSecurityDepositLevel As Integer, ByVal pintCommodityDepositLevel As Integer)

        ' Filled in place by each GetUserDepositLevelDetails call. Every entry is read back below
        ' as an Integer array of deposit detail ids, so the list must hold such arrays.
        Dim larrUserLevels As New ArrayList
        ' Detail ids of the row being built; they are turned into a pipe-delimited string before
        ' being stored in a Tag.
        Dim larrDepositDetails() As Integer
        Dim lintCtr As Integer
        Dim lstrLabel As String
        Dim lintDepositDtlId As Integer
        Dim lstrDepositDtlIds As String
        ' Loop variable over mblockDeposits, matched against the row's upper-cased label.
        Dim lstrBlockedDeposits As String

        ' Set ahead of both early exits below, so the flag is True after every call, whether or
        ' not any control is touched.
        mblnComputeDeposits = True
        'Nov 19, 2010
        'Do not clear the control array if the form is not yet to be constructed
        If mblnConstructForm = False Then Exit Sub
        'Do not re-generate the user level deposit controls if the deposit levels have not been changed
        If pintSecurityDepositLevel = mintSecurityDepositLevel And pintCommodityDepositLevel = mintCommodityDepositLevel Then Exit Sub

        'Set the user-level details for securities ISIN
        If pintSecurityDepositLevel > 0 Then GetUserDepositLevelDetails(CATEGORY_SECURITIES, pintSecurityDepositLevel, larrUserLevels)

        ' Commodity entries are appended after any securities entries added just before. With both
        ' levels above zero the list holds securities first, so index 0, the only row built below,
        ' then comes from securities.
        If pintCommodityDepositLevel > 0 Then GetUserDepositLevelDetails(CATEGORY_COMMODITIES, pintCommodityDepositLevel, larrUserLevels)
        ' Fallback only when both levels are exactly zero. A negative level with the other at zero
        ' matches none of the three calls and leaves the list empty, so mintDepositCount becomes 0
        ' and no row is built.
        If pintSecurityDepositLevel = 0 AndAlso pintCommodityDepositLevel = 0 Then GetUserDepositLevelDetails(0, 0, larrUserLevels)

        ' Row count kept at form level; it reflects this call's list even when the arrays below
        ' are not resized.
        mintDepositCount = larrUserLevels.Count

        'Increase the size of the array based on the deposit count value
        If mlblUserDepositType.Length < larrUserLevels.Count Then
            ' Arrays only grow. ReDim Preserve keeps existing controls at their indexes, and when
            ' the label array is already long enough nothing is resized, so a smaller count leaves
            ' surplus slots in place. With a count of 3 and a label array of length 1, the upper
            ' bound becomes 2 and indexes 1 and 2 start as Nothing.
            ReDim Preserve mlblUserDepositType(mintDepositCount - 1)
            ReDim Preserve mtxtDepositAmount(mintDepositCount - 1)
            ReDim Preserve mtxtActualDepositAmount(mintDepositCount - 1)
            ReDim Preserve mtxtMultiplicationFactor(mintDepositCount - 1)
            ReDim Preserve mtxtAdhocDeposit(mintDepositCount - 1)
            ReDim Preserve mchkDelete(mintDepositCount - 1)
            ReDim Preserve mchkAddAdhoc(mintDepositCount - 1)
            ReDim Preserve mtxtMTMFactor(mintDepositCount - 1)
            ReDim Preserve mtxtMTMEffAmt(mintDepositCount - 1)
            ReDim Preserve mchkAddAdhocToMTM(mintDepositCount - 1)
            ReDim Preserve mchkUserManualCollateral(mintDepositCount - 1)
            ReDim Preserve mtxtUserManualCollateral(mintDepositCount - 1)
            ReDim Preserve mchkUserOtherDeposits(mintDepositCount - 1)
            ReDim Preserve mtxtUserOtherDeposits(mintDepositCount - 1)
            ReDim Preserve mchkUserAddManualCollToMTM(mintDepositCount - 1)
            ReDim Preserve mchkUserAddOtherDepToMTM(mintDepositCount - 1)
        End If
        ' Only index 0 is handled. The test below is a single If, not a loop, so one row is built
        ' when the list has at least one entry and none when it is empty.
        lintCtr = 0

        'Create the controls for the user level entry
        If lintCtr < mintDepositCount Then

            ' With Option Strict Off, the Object taken from the ArrayList is converted to an
            ' Integer array at run time; an entry of another type fails here.
            larrDepositDetails = larrUserLevels(lintCtr)


            'Create the label for displaying the UserDepositType
            If mlblUserDepositType(lintCtr) Is Nothing Then


                ' Each control is created only while its slot is Nothing, using the form's
                ' components container, and is added to the form's Controls once. Later calls
                ' reuse the instance and only refresh its position, name, tab index and
                ' visibility.
                mlblUserDepositType(lintCtr) = New cmpLabel(components)
                Me.Controls.Add(mlblUserDepositType(lintCtr))
                ' The font size is given as 11 pixels rather than points.
                mlblUserDepositType(lintCtr).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                ' The label's colour comes from the global gintFontR/G/B values, unlike the boxes,
                ' which use fixed black text.
                mlblUserDepositType(lintCtr).ForeColor = Color.FromArgb(gintFontR, gintFontG, gintFontB)
                mlblUserDepositType(lintCtr).Size = New System.Drawing.Size(180, 28)

            End If

            ' Rows are 30 pixels apart starting at y = 100, so row 0 sits at 100 and a row 2 would
            ' sit at 160. Position is reassigned on every call, so a reused control ends up in its
            ' row's place.
            mlblUserDepositType(lintCtr).Location = New System.Drawing.Point(10, 100 + (lintCtr * 30))
            ' Names follow the pattern prefix, then 0_, then the row index, for example
            ' lblUserDepositType0_0 for the first row.
            mlblUserDepositType(lintCtr).Name = "lblUserDepositType0_" & lintCtr
            mlblUserDepositType(lintCtr).TabIndex = 0
            ' The text is fixed, so the blocked-deposit check further down always compares against
            ' USER DEPOSIT.
            mlblUserDepositType(lintCtr).Text = "User Deposit"
            mlblUserDepositType(lintCtr).Visible = True


            'Create the textbox for accepting the User Deposit Amount

            If mtxtUserActualDepositAmount(lintCtr) Is Nothing Then

                mtxtUserActualDepositAmount(lintCtr) = New cmpTextbox(components)
                Me.Controls.Add(mtxtUserActualDepositAmount(lintCtr))
                mtxtUserActualDepositAmount(lintCtr).BackColor = Color.White
                mtxtUserActualDepositAmount(lintCtr).BorderStyle = BorderStyle.FixedSingle
                mtxtUserActualDepositAmount(lintCtr).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mtxtUserActualDepositAmount(lintCtr).ForeColor = Color.FromArgb(0, 0, 0)
                mtxtUserActualDepositAmount(lintCtr).Size = New System.Drawing.Size(83, 20)
                mtxtUserActualDepositAmount(lintCtr).TextAlign = HorizontalAlignment.Right
                ' Amount boxes take up to 12 characters, and their KeyPress filter is the
                ' with-minus-sign variant, unlike the factor boxes.
                mtxtUserActualDepositAmount(lintCtr).MaxLength = 12

                ' Handlers on text boxes are attached only inside the creation block, so a reused
                ' box keeps the single pair attached when it was made. KeyUp means every released
                ' key triggers a recomputation.
                AddHandler mtxtUserActualDepositAmount(lintCtr).KeyPress, AddressOf TextBox_Decimal_KeyPress_withMinusSign
                AddHandler mtxtUserActualDepositAmount(lintCtr).KeyUp, AddressOf ComputeUserDepositAmount

            End If

            mtxtUserActualDepositAmount(lintCtr).Location = New System.Drawing.Point(200, 100 + (lintCtr * 30))

            mtxtUserActualDepositAmount(lintCtr).Name = "txtUserAmount0_" & lintCtr
            ' Every control in the row gets the same TabIndex, the row index plus 10, so TabIndex
            ' alone does not set the order in which the row's controls are reached. The label
            ' alone stays at 0.
            mtxtUserActualDepositAmount(lintCtr).TabIndex = lintCtr + 10
            mtxtUserActualDepositAmount(lintCtr).Visible = True
            ' Create the Checkbox "AddAdhoc" control dynamically based on the no. of user level deposit ids
            If mchkUserAddAdhoc(lintCtr) Is Nothing Then

                mchkUserAddAdhoc(lintCtr) = New cmpCheckbox(components)
                Me.Controls.Add(mchkUserAddAdhoc(lintCtr))
                mchkUserAddAdhoc(lintCtr).BackColor = Color.White
                mchkUserAddAdhoc(lintCtr).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mchkUserAddAdhoc(lintCtr).ForeColor = Color.FromArgb(0, 0, 0)
                mchkUserAddAdhoc(lintCtr).Size = New System.Drawing.Size(40, 20)
                mchkUserAddAdhoc(lintCtr).TextAlign = ContentAlignment.TopLeft
            End If
            mchkUserAddAdhoc(lintCtr).Location = New System.Drawing.Point(300, 100 + (lintCtr * 30))
            mchkUserAddAdhoc(lintCtr).Name = "chkAddAdhoc0_" & lintCtr
            mchkUserAddAdhoc(lintCtr).TabIndex = lintCtr + 10
            mchkUserAddAdhoc(lintCtr).Visible = True
            ' Check boxes detach before attaching on every call, so reuse across calls never
            ' stacks a second CheckedChanged subscription, and one tick runs
            ' ComputeUserDepositAmount once.
            RemoveHandler mchkUserAddAdhoc(lintCtr).CheckedChanged, AddressOf ComputeUserDepositAmount
            AddHandler mchkUserAddAdhoc(lintCtr).CheckedChanged, AddressOf ComputeUserDepositAmount

            ' Create the textbox "AdhocDeposit"
            If mtxtUserAdhocDeposit(lintCtr) Is Nothing Then


                mtxtUserAdhocDeposit(lintCtr) = New cmpTextbox(components)
                Me.Controls.Add(mtxtUserAdhocDeposit(lintCtr))
                mtxtUserAdhocDeposit(lintCtr).BackColor = Color.White
                mtxtUserAdhocDeposit(lintCtr).BorderStyle = BorderStyle.FixedSingle
                mtxtUserAdhocDeposit(lintCtr).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mtxtUserAdhocDeposit(lintCtr).ForeColor = Color.FromArgb(0, 0, 0)
                mtxtUserAdhocDeposit(lintCtr).Size = New System.Drawing.Size(83, 20)
                mtxtUserAdhocDeposit(lintCtr).TextAlign = HorizontalAlignment.Right
                ' Writable, but the line further down disables it on every pass, and nothing in
                ' this method enables it again.
                mtxtUserAdhocDeposit(lintCtr).ReadOnly = False
                mtxtUserAdhocDeposit(lintCtr).MaxLength = 12
                AddHandler mtxtUserAdhocDeposit(lintCtr).KeyPress, AddressOf TextBox_Decimal_KeyPress_withMinusSign
                AddHandler mtxtUserAdhocDeposit(lintCtr).KeyUp, AddressOf ComputeUserDepositAmount

            End If
            mtxtUserAdhocDeposit(lintCtr).Location = New System.Drawing.Point(350, 100 + (lintCtr * 30))
            mtxtUserAdhocDeposit(lintCtr).Name = "txtUserAdhocAmount0_" & lintCtr
            mtxtUserAdhocDeposit(lintCtr).TabIndex = lintCtr + 10
            mtxtUserAdhocDeposit(lintCtr).Visible = True
            ' Disabled each time the row is built, whatever its earlier state.
            mtxtUserAdhocDeposit(lintCtr).Enabled = False


            ' Create the Checkbox "UserManualCollateral" control dynamically based on the no. of user level deposit ids
            If mchkUserManualCollateral(lintCtr) Is Nothing Then

                mchkUserManualCollateral(lintCtr) = New cmpCheckbox(components)
                Me.Controls.Add(mchkUserManualCollateral(lintCtr))
                mchkUserManualCollateral(lintCtr).BackColor = Color.White
                mchkUserManualCollateral(lintCtr).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mchkUserManualCollateral(lintCtr).ForeColor = Color.FromArgb(0, 0, 0)
                mchkUserManualCollateral(lintCtr).Size = New System.Drawing.Size(40, 20)
                mchkUserManualCollateral(lintCtr).TextAlign = ContentAlignment.TopLeft
            End If
            ' Columns from here on: manual collateral check at x 450 with its box at 510, other
            ' deposits at 600 and 660, factor at 750, final amount at 800, the three MTM check
            ' boxes at 890, 940 and 980, MTM factor at 1020, MTM effective amount at 1108 and
            ' delete at 1203.
            mchkUserManualCollateral(lintCtr).Location = New System.Drawing.Point(450, 100 + (lintCtr * 30))
            mchkUserManualCollateral(lintCtr).Name = "mchkUserManualCollateral0_" & lintCtr
            mchkUserManualCollateral(lintCtr).TabIndex = lintCtr + 10
            mchkUserManualCollateral(lintCtr).Visible = True
            RemoveHandler mchkUserManualCollateral(lintCtr).CheckedChanged, AddressOf ComputeUserDepositAmount
            AddHandler mchkUserManualCollateral(lintCtr).CheckedChanged, AddressOf ComputeUserDepositAmount

            ' Create the textbox "UserManualCollateral"
            If mtxtUserManualCollateral(lintCtr) Is Nothing Then


                mtxtUserManualCollateral(lintCtr) = New cmpTextbox(components)
                Me.Controls.Add(mtxtUserManualCollateral(lintCtr))
                mtxtUserManualCollateral(lintCtr).BackColor = Color.White
                mtxtUserManualCollateral(lintCtr).BorderStyle = BorderStyle.FixedSingle
                mtxtUserManualCollateral(lintCtr).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mtxtUserManualCollateral(lintCtr).ForeColor = Color.FromArgb(0, 0, 0)
                mtxtUserManualCollateral(lintCtr).Size = New System.Drawing.Size(83, 20)
                mtxtUserManualCollateral(lintCtr).TextAlign = HorizontalAlignment.Right
                mtxtUserManualCollateral(lintCtr).MaxLength = 12

                AddHandler mtxtUserManualCollateral(lintCtr).KeyPress, AddressOf TextBox_Decimal_KeyPress_withMinusSign
                AddHandler mtxtUserManualCollateral(lintCtr).KeyUp, AddressOf ComputeUserDepositAmount

            End If

            mtxtUserManualCollateral(lintCtr).Location = New System.Drawing.Point(510, 100 + (lintCtr * 30))

            mtxtUserManualCollateral(lintCtr).Name = "txtUserManualCollateral0_" & lintCtr
            mtxtUserManualCollateral(lintCtr).TabIndex = lintCtr + 10
            mtxtUserManualCollateral(lintCtr).Visible = True

            ' Create the Checkbox "UserOtherDeposits" control dynamically based on the no. of user level deposit ids
            If mchkUserOtherDeposits(lintCtr) Is Nothing Then

                mchkUserOtherDeposits(lintCtr) = New cmpCheckbox(components)
                Me.Controls.Add(mchkUserOtherDeposits(lintCtr))
                mchkUserOtherDeposits(lintCtr).BackColor = Color.White
                mchkUserOtherDeposits(lintCtr).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mchkUserOtherDeposits(lintCtr).ForeColor = Color.FromArgb(0, 0, 0)
                mchkUserOtherDeposits(lintCtr).Size = New System.Drawing.Size(40, 20)
                mchkUserOtherDeposits(lintCtr).TextAlign = ContentAlignment.TopLeft
            End If
            mchkUserOtherDeposits(lintCtr).Location = New System.Drawing.Point(600, 100 + (lintCtr * 30))
            mchkUserOtherDeposits(lintCtr).Name = "mchkUserOtherDeposits0_" & lintCtr
            mchkUserOtherDeposits(lintCtr).TabIndex = lintCtr + 10
            mchkUserOtherDeposits(lintCtr).Visible = True
            RemoveHandler mchkUserOtherDeposits(lintCtr).CheckedChanged, AddressOf ComputeUserDepositAmount
            AddHandler mchkUserOtherDeposits(lintCtr).CheckedChanged, AddressOf ComputeUserDepositAmount

            ' Create the textbox "UserOtherDeposits"
            If mtxtUserOtherDeposits(lintCtr) Is Nothing Then


                mtxtUserOtherDeposits(lintCtr) = New cmpTextbox(components)
                Me.Controls.Add(mtxtUserOtherDeposits(lintCtr))
                mtxtUserOtherDeposits(lintCtr).BackColor = Color.White
                mtxtUserOtherDeposits(lintCtr).BorderStyle = BorderStyle.FixedSingle
                mtxtUserOtherDeposits(lintCtr).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mtxtUserOtherDeposits(lintCtr).ForeColor = Color.FromArgb(0, 0, 0)
                mtxtUserOtherDeposits(lintCtr).Size = New System.Drawing.Size(83, 20)
                mtxtUserOtherDeposits(lintCtr).TextAlign = HorizontalAlignment.Right
                mtxtUserOtherDeposits(lintCtr).MaxLength = 12

                AddHandler mtxtUserOtherDeposits(lintCtr).KeyPress, AddressOf TextBox_Decimal_KeyPress_withMinusSign
                AddHandler mtxtUserOtherDeposits(lintCtr).KeyUp, AddressOf ComputeUserDepositAmount

            End If

            mtxtUserOtherDeposits(lintCtr).Location = New System.Drawing.Point(660, 100 + (lintCtr * 30))

            mtxtUserOtherDeposits(lintCtr).Name = "txtUserOtherDeposits0_" & lintCtr
            mtxtUserOtherDeposits(lintCtr).TabIndex = lintCtr + 10
            mtxtUserOtherDeposits(lintCtr).Visible = True

            'Create the textbox for accepting the User Multification Factor
            If mtxtUserMultiplicationFactor(lintCtr) Is Nothing Then

                mtxtUserMultiplicationFactor(lintCtr) = New cmpTextbox(components)
                Me.Controls.Add(mtxtUserMultiplicationFactor(lintCtr))
                mtxtUserMultiplicationFactor(lintCtr).BackColor = Color.White
                mtxtUserMultiplicationFactor(lintCtr).BorderStyle = BorderStyle.FixedSingle
                mtxtUserMultiplicationFactor(lintCtr).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mtxtUserMultiplicationFactor(lintCtr).ForeColor = Color.FromArgb(0, 0, 0)
                mtxtUserMultiplicationFactor(lintCtr).Size = New System.Drawing.Size(40, 20)
                mtxtUserMultiplicationFactor(lintCtr).TextAlign = HorizontalAlignment.Right
                ' Factor boxes are narrower at 40 pixels and capped at 5 characters, and they use
                ' the KeyPress filter without the minus sign.
                mtxtUserMultiplicationFactor(lintCtr).MaxLength = 5

                AddHandler mtxtUserMultiplicationFactor(lintCtr).KeyPress, AddressOf TextBox_Decimal_KeyPress_withoutMinusSign
                AddHandler mtxtUserMultiplicationFactor(lintCtr).KeyUp, AddressOf ComputeUserDepositAmount

            End If
            mtxtUserMultiplicationFactor(lintCtr).Location = New System.Drawing.Point(750, 100 + (lintCtr * 30))
            mtxtUserMultiplicationFactor(lintCtr).Name = "txtFactor0_" & lintCtr
            mtxtUserMultiplicationFactor(lintCtr).TabIndex = lintCtr + 10
            mtxtUserMultiplicationFactor(lintCtr).Visible = True
            'Create the Final User Deposit Amount based on the UserActual Amount and the Multiplication Factor

            If mtxtUserDepositAmount(lintCtr) Is Nothing Then

                ' This box is read-only and gets no handlers, unlike the other amount boxes; its
                ' Tag carries the detail id string set further down.
                mtxtUserDepositAmount(lintCtr) = New cmpTextbox(components)
                Me.Controls.Add(mtxtUserDepositAmount(lintCtr))
                mtxtUserDepositAmount(lintCtr).BackColor = Color.White
                mtxtUserDepositAmount(lintCtr).BorderStyle = BorderStyle.FixedSingle
                mtxtUserDepositAmount(lintCtr).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mtxtUserDepositAmount(lintCtr).ForeColor = Color.FromArgb(0, 0, 0)
                mtxtUserDepositAmount(lintCtr).Size = New System.Drawing.Size(83, 20)
                mtxtUserDepositAmount(lintCtr).TextAlign = HorizontalAlignment.Right
                mtxtUserDepositAmount(lintCtr).ReadOnly = True
                mtxtUserDepositAmount(lintCtr).MaxLength = 12

            End If
            mtxtUserDepositAmount(lintCtr).Location = New System.Drawing.Point(800, 100 + (lintCtr * 30))
            mtxtUserDepositAmount(lintCtr).Name = "txtUserDepositAmount0_" & lintCtr
            mtxtUserDepositAmount(lintCtr).TabIndex = lintCtr + 10
            mtxtUserDepositAmount(lintCtr).Visible = True

            'Add AddToMTM Checkboxes
            'Create the Checkbox "AddToMTM" control dynamically based on the no. of user level deposit ids
            If mchkUserAddAdhocToMTM(lintCtr) Is Nothing Then

                mchkUserAddAdhocToMTM(lintCtr) = New cmpCheckbox(components)
                Me.Controls.Add(mchkUserAddAdhocToMTM(lintCtr))
                mchkUserAddAdhocToMTM(lintCtr).BackColor = Color.White
                mchkUserAddAdhocToMTM(lintCtr).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mchkUserAddAdhocToMTM(lintCtr).ForeColor = Color.FromArgb(0, 0, 0)
                mchkUserAddAdhocToMTM(lintCtr).Size = New System.Drawing.Size(40, 20)
                mchkUserAddAdhocToMTM(lintCtr).TextAlign = ContentAlignment.TopLeft
            End If
            mchkUserAddAdhocToMTM(lintCtr).Location = New System.Drawing.Point(890, 100 + (lintCtr * 30))
            mchkUserAddAdhocToMTM(lintCtr).Name = "chkAddAdhocToMTM0_" & lintCtr
            mchkUserAddAdhocToMTM(lintCtr).TabIndex = lintCtr + 10
            mchkUserAddAdhocToMTM(lintCtr).Visible = True
            RemoveHandler mchkUserAddAdhocToMTM(lintCtr).CheckedChanged, AddressOf ComputeUserDepositAmount
            AddHandler mchkUserAddAdhocToMTM(lintCtr).CheckedChanged, AddressOf ComputeUserDepositAmount


            'Create the Checkbox "UserAddManualCollToMTM" control dynamically based on the no. of user level deposit ids
            If mchkUserAddManualCollToMTM(lintCtr) Is Nothing Then

                mchkUserAddManualCollToMTM(lintCtr) = New cmpCheckbox(components)
                Me.Controls.Add(mchkUserAddManualCollToMTM(lintCtr))
                mchkUserAddManualCollToMTM(lintCtr).BackColor = Color.White
                mchkUserAddManualCollToMTM(lintCtr).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mchkUserAddManualCollToMTM(lintCtr).ForeColor = Color.FromArgb(0, 0, 0)
                mchkUserAddManualCollToMTM(lintCtr).Size = New System.Drawing.Size(40, 20)
                mchkUserAddManualCollToMTM(lintCtr).TextAlign = ContentAlignment.TopLeft
            End If
            mchkUserAddManualCollToMTM(lintCtr).Location = New System.Drawing.Point(940, 100 + (lintCtr * 30))
            mchkUserAddManualCollToMTM(lintCtr).Name = "chkUserAddManualCollToMTM0_" & lintCtr
            mchkUserAddManualCollToMTM(lintCtr).TabIndex = lintCtr + 10
            mchkUserAddManualCollToMTM(lintCtr).Visible = True
            RemoveHandler mchkUserAddManualCollToMTM(lintCtr).CheckedChanged, AddressOf ComputeUserDepositAmount
            AddHandler mchkUserAddManualCollToMTM(lintCtr).CheckedChanged, AddressOf ComputeUserDepositAmount


            'Create the Checkbox "UserAddOtherDepToMTM" control dynamically based on the no. of user level deposit ids
            If mchkUserAddOtherDepToMTM(lintCtr) Is Nothing Then

                mchkUserAddOtherDepToMTM(lintCtr) = New cmpCheckbox(components)
                Me.Controls.Add(mchkUserAddOtherDepToMTM(lintCtr))
                mchkUserAddOtherDepToMTM(lintCtr).BackColor = Color.White
                mchkUserAddOtherDepToMTM(lintCtr).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mchkUserAddOtherDepToMTM(lintCtr).ForeColor = Color.FromArgb(0, 0, 0)
                mchkUserAddOtherDepToMTM(lintCtr).Size = New System.Drawing.Size(40, 20)
                mchkUserAddOtherDepToMTM(lintCtr).TextAlign = ContentAlignment.TopLeft
            End If
            mchkUserAddOtherDepToMTM(lintCtr).Location = New System.Drawing.Point(980, 100 + (lintCtr * 30))
            mchkUserAddOtherDepToMTM(lintCtr).Name = "chkUserAddOtherDepToMTM0_" & lintCtr
            mchkUserAddOtherDepToMTM(lintCtr).TabIndex = lintCtr + 10
            mchkUserAddOtherDepToMTM(lintCtr).Visible = True
            RemoveHandler mchkUserAddOtherDepToMTM(lintCtr).CheckedChanged, AddressOf ComputeUserDepositAmount
            AddHandler mchkUserAddOtherDepToMTM(lintCtr).CheckedChanged, AddressOf ComputeUserDepositAmount


            'Create the text box "UserMTMFactor"
            If mtxtUserMTMFactor(lintCtr) Is Nothing Then


                mtxtUserMTMFactor(lintCtr) = New cmpTextbox(components)
                Me.Controls.Add(mtxtUserMTMFactor(lintCtr))
                mtxtUserMTMFactor(lintCtr).BackColor = Color.White
                mtxtUserMTMFactor(lintCtr).BorderStyle = BorderStyle.FixedSingle
                mtxtUserMTMFactor(lintCtr).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mtxtUserMTMFactor(lintCtr).ForeColor = Color.FromArgb(0, 0, 0)
                mtxtUserMTMFactor(lintCtr).Size = New System.Drawing.Size(40, 20)
                mtxtUserMTMFactor(lintCtr).TextAlign = HorizontalAlignment.Right
                mtxtUserMTMFactor(lintCtr).MaxLength = 5
                mtxtUserMTMFactor(lintCtr).ReadOnly = False

                AddHandler mtxtUserMTMFactor(lintCtr).KeyPress, AddressOf TextBox_Decimal_KeyPress_withoutMinusSign
                AddHandler mtxtUserMTMFactor(lintCtr).KeyUp, AddressOf ComputeUserDepositAmount

            End If
            mtxtUserMTMFactor(lintCtr).Location = New System.Drawing.Point(1020, 100 + (lintCtr * 30))
            mtxtUserMTMFactor(lintCtr).Name = "txtMTMFactor0_" & lintCtr
            mtxtUserMTMFactor(lintCtr).TabIndex = lintCtr + 10
            mtxtUserMTMFactor(lintCtr).Visible = True

            'Add the textbox for the MTM Effective Amount
            If mtxtUserMTMEffAmt(lintCtr) Is Nothing Then

                mtxtUserMTMEffAmt(lintCtr) = New cmpTextbox(components)
                Me.Controls.Add(mtxtUserMTMEffAmt(lintCtr))
                mtxtUserMTMEffAmt(lintCtr).BackColor = Color.White
                mtxtUserMTMEffAmt(lintCtr).BorderStyle = BorderStyle.FixedSingle
                mtxtUserMTMEffAmt(lintCtr).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mtxtUserMTMEffAmt(lintCtr).ForeColor = Color.FromArgb(0, 0, 0)
                mtxtUserMTMEffAmt(lintCtr).Size = New System.Drawing.Size(83, 20)
                mtxtUserMTMEffAmt(lintCtr).TextAlign = HorizontalAlignment.Right
                mtxtUserMTMEffAmt(lintCtr).MaxLength = 12
                ' The MTM effective amount stays editable and uses the with-minus-sign filter,
                ' unlike the read-only deposit amount box.
                mtxtUserMTMEffAmt(lintCtr).ReadOnly = False
                AddHandler mtxtUserMTMEffAmt(lintCtr).KeyPress, AddressOf TextBox_Decimal_KeyPress_withMinusSign
                AddHandler mtxtUserMTMEffAmt(lintCtr).KeyUp, AddressOf ComputeUserDepositAmount
            End If

            mtxtUserMTMEffAmt(lintCtr).Location = New System.Drawing.Point(1108, 100 + (lintCtr * 30))
            mtxtUserMTMEffAmt(lintCtr).Name = "txtMTMEffAmt0_" & lintCtr
            mtxtUserMTMEffAmt(lintCtr).TabIndex = lintCtr + 10
            mtxtUserMTMEffAmt(lintCtr).Visible = True

            'Add the checkbox for delete
            If mchkUserDelete(lintCtr) Is Nothing Then

                mchkUserDelete(lintCtr) = New cmpCheckbox(components)
                Me.Controls.Add(mchkUserDelete(lintCtr))
                mchkUserDelete(lintCtr).BackColor = Color.White
                mchkUserDelete(lintCtr).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                mchkUserDelete(lintCtr).ForeColor = Color.FromArgb(0, 0, 0)
                mchkUserDelete(lintCtr).Size = New System.Drawing.Size(40, 20)
                mchkUserDelete(lintCtr).TextAlign = ContentAlignment.TopLeft
            End If
            mchkUserDelete(lintCtr).Location = New System.Drawing.Point(1203, 100 + (lintCtr * 30))
            mchkUserDelete(lintCtr).Name = "chkDelete0_" & lintCtr
            mchkUserDelete(lintCtr).TabIndex = lintCtr + 10
            mchkUserDelete(lintCtr).Visible = True
            ' The delete tick is cleared on every build, so a rebuilt row never keeps an earlier
            ' delete selection.
            mchkUserDelete(lintCtr).Checked = False
            ' Reset before concatenation; one segment is appended per detail id, each ending in a
            ' pipe.
            lstrDepositDtlIds = ""

            For Each lintDepositDtlId In larrDepositDetails
                ' Ids of zero or below are kept as empty segments so that positions still line up:
                ' {12, 0, 7} gives 12||7|, and an empty array gives an empty string.
                If lintDepositDtlId > 0 Then
                    lstrDepositDtlIds = lstrDepositDtlIds & lintDepositDtlId & "|"
                Else
                    lstrDepositDtlIds = lstrDepositDtlIds & "|"
                End If
            Next
            ' The Tag is where this method keeps the detail ids together with the row.
            mtxtUserDepositAmount(lintCtr).Tag = lstrDepositDtlIds
            ' Upper-cased and trimmed so that the match below ignores case.
            lstrLabel = UCase(mlblUserDepositType(lintCtr).Text).Trim()

            ' The block list applies only when user deposits are not allowed and mblockDeposits
            ' has at least one entry.
            If mblnAllowUserDeposits = False AndAlso mblockDeposits.Length > 0 Then


                For Each lstrBlockedDeposits In mblockDeposits
                    ' Blank entries are skipped. Other entries are upper-cased but not trimmed
                    ' before the substring search, so deposit or " deposit" match USER DEPOSIT,
                    ' while "deposit " with a trailing space does not. Exit For stops at the first
                    ' match, so the row is locked only once.
                    If lstrBlockedDeposits.Trim <> "" AndAlso lstrLabel.IndexOf(UCase(lstrBlockedDeposits)) <> -1 Then

                        ' Amounts are recomputed through ComputeUserDepositAmount with a Nothing event
                        ' argument before the boxes are disabled, so that handler must accept a
                        ' null e.
                        ComputeUserDepositAmount(mtxtUserActualDepositAmount(lintCtr), Nothing)
                        ' The two calls differ only in the sender passed, the actual amount box
                        ' and then the factor box, so the computation runs once from each.
                        ComputeUserDepositAmount(mtxtUserMultiplicationFactor(lintCtr), Nothing)
                        ' Only these four boxes are locked. The row's check boxes, collateral,
                        ' other-deposit and MTM boxes stay enabled, and the values already in the
                        ' boxes are left in place.
                        mtxtUserDepositAmount(lintCtr).Enabled = False
                        mtxtUserMultiplicationFactor(lintCtr).Enabled = False
                        mtxtUserActualDepositAmount(lintCtr).Enabled = False
                        mtxtUserAdhocDeposit(lintCtr).Enabled = False
                        Exit For
                    End If
                Next
            End If
            ' Runs after the block check and independently of it. Outside add mode, with amount
            ' changes not allowed, the actual amount box is locked even when no blocked entry
            ' matched. In add mode it keeps whatever state the block check left.
            If mblnAllowToChangeAmt = False AndAlso mlngId <> Constants.General.ADD_MODE Then

                mtxtUserActualDepositAmount(lintCtr).Enabled = False

            End If

        End If

    End Sub

End Class
