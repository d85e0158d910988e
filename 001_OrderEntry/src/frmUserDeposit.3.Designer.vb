Imports GUI
Imports Utilities
Imports Constants
Imports Constants.Deposit

Partial Public Class frmUserDeposit : Inherits GUI.cmpForm

    Private Sub ConstructForm(ByVal pintSecurityDepositLevel As Integer, ByVal pintCommodityDepositLevel As Integer)

        Dim EachDeposit() As Integer
        Dim lngDepositType As ArrayList = New ArrayList
        Dim i As Integer
        Dim lstrDepositType As String
        Dim strDepositDetails As String = ""
        Dim iExchangeVariable As Integer
        Dim blnDepositAllowed As Boolean
        Dim strActualDepositName As String

        If Not mblnConstructForm Then Exit Sub

        If pintSecurityDepositLevel = mintSecurityDepositLevel And pintCommodityDepositLevel = mintCommodityDepositLevel Then Exit Sub

        mblnComputeDeposits = True

        If Not mlblDepositType Is Nothing And mlblDepositType.Length > 1 Then
            For i = 0 To mlblDepositType.Length - 1
                ' Hide items that are not required
                mtxtDepositAmount(i).Visible = False
                mlblDepositType(i).Visible = False
                mtxtMultiplicationFactor(i).Visible = False
                mtxtActualDepositAmount(i).Visible = False
                mtxtAdhocDeposit(i).Visible = False
                mchkAddAdhoc(i).Visible = False
                mchkDelete(i).Visible = False
                mtxtMTMFactor(i).Visible = False
                mtxtMTMEffAmt(i).Visible = False
                mchkAddAdhocToMTM(i).Visible = False
                mchkManualCollateral(i).Visible = False
                mtxtManualCollateral(i).Visible = False
                mchkOtherDeposits(i).Visible = False
                mtxtOtherDeposits(i).Visible = False
                mchkAddManualCollToMTM(i).Visible = False
                mchkAddOtherDepToMTM(i).Visible = False
            Next i
        End If

        If pintSecurityDepositLevel > 4 And pintSecurityDepositLevel = pintCommodityDepositLevel Then
            GetDepositLevelDetails(CATEGORY_SECURITIES, pintSecurityDepositLevel, lngDepositType)
            If pintCommodityDepositLevel = 7 Then GetDepositLevelDetails(CATEGORY_COMMODITIES, pintCommodityDepositLevel, lngDepositType)
        Else
            ' Deposits where either Securities or Commodities or both are selected
            If pintSecurityDepositLevel > 0 Then GetDepositLevelDetails(CATEGORY_SECURITIES, pintSecurityDepositLevel, lngDepositType)
            If pintCommodityDepositLevel > 0 Then GetDepositLevelDetails(CATEGORY_COMMODITIES, pintCommodityDepositLevel, lngDepositType)

            ' This is for fetching Other deposits
            If pintSecurityDepositLevel = 0 And pintCommodityDepositLevel = 0 Then GetDepositLevelDetails(0, 0, lngDepositType)
        End If

        mintDepositCount = lngDepositType.Count
        ReDim Preserve mlblDepositType(mintDepositCount - 1)
        ReDim Preserve mtxtDepositAmount(mintDepositCount - 1)
        ReDim Preserve mtxtActualDepositAmount(mintDepositCount - 1)
        ReDim Preserve mtxtMultiplicationFactor(mintDepositCount - 1)
        ReDim Preserve mtxtAdhocDeposit(mintDepositCount - 1)
        ReDim Preserve mchkDelete(mintDepositCount - 1)
        ReDim Preserve mchkAddAdhoc(mintDepositCount - 1)
        ReDim Preserve mtxtMTMFactor(mintDepositCount - 1)
        ReDim Preserve mtxtMTMEffAmt(mintDepositCount - 1)
        ReDim Preserve mchkAddAdhocToMTM(mintDepositCount - 1)
        ReDim Preserve mchkManualCollateral(mintDepositCount - 1)
        ReDim Preserve mtxtManualCollateral(mintDepositCount - 1)
        ReDim Preserve mchkOtherDeposits(mintDepositCount - 1)
        ReDim Preserve mtxtOtherDeposits(mintDepositCount - 1)
        ReDim Preserve mchkAddManualCollToMTM(mintDepositCount - 1)
        ReDim Preserve mchkAddOtherDepToMTM(mintDepositCount - 1)

        For i = 0 To mlblDepositType.Length - 1
            If i <= mintDepositCount And i < lngDepositType.Count Then
                EachDeposit = lngDepositType(i)
                lstrDepositType = ""
                If EachDeposit(1) > 0 Then
                    lstrDepositType = lstrDepositType & gobjUtilityEMS.GetExchangeString(EachDeposit(1)) & " "

                    If pintSecurityDepositLevel = 2 And pintCommodityDepositLevel = 2 Then
                        If (EachDeposit(1) = Constants.General.EX_ZALVITRO_VALUE Or EachDeposit(1) = Constants.General.EX_NSE_VALUE) And EachDeposit(0) > 0 Then
                            lstrDepositType = lstrDepositType & Categories(EachDeposit(0)).Trim & " "
                        End If
                    End If
                End If

                If EachDeposit(2) > 0 Then lstrDepositType = lstrDepositType & gobjUtilityEMS.GetMarketString(EachDeposit(2)) & " "

                If EachDeposit(3) > 0 And EachDeposit(3) < Product.Length Then lstrDepositType = lstrDepositType & Product(EachDeposit(3))

                If lstrDepositType = "" Then
                    If EachDeposit(0) > 0 Then
                        lstrDepositType = lstrDepositType & Categories(EachDeposit(0)).Trim
                    Else
                        lstrDepositType = "User Deposit"
                    End If
                End If

                If mlblDepositType(i) Is Nothing Then
                    mlblDepositType(i) = New cmpLabel(components)
                    Me.Controls.Add(mlblDepositType(i))
                    mlblDepositType(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mlblDepositType(i).ForeColor = System.Drawing.Color.FromArgb(CType(gintFontR, Byte), CType(gintFontG, Byte), CType(gintFontB, Byte))
                    mlblDepositType(i).Size = New System.Drawing.Size(180, 28)
                End If
                mlblDepositType(i).Location = New System.Drawing.Point(10, 225 + i * 30)
                mlblDepositType(i).Name = "lblDepositType1_" & CStr(i)
                mlblDepositType(i).TabIndex = 0
                mlblDepositType(i).Text = ""
                mlblDepositType(i).Text = lstrDepositType
                mlblDepositType(i).Visible = True

                If mtxtActualDepositAmount(i) Is Nothing Then
                    mtxtActualDepositAmount(i) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtActualDepositAmount(i))
                    mtxtActualDepositAmount(i).BackColor = System.Drawing.Color.White
                    mtxtActualDepositAmount(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtActualDepositAmount(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtActualDepositAmount(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtActualDepositAmount(i).Size = New System.Drawing.Size(83, 20)
                    mtxtActualDepositAmount(i).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtActualDepositAmount(i).MaxLength = 12
                    AddHandler Me.mtxtActualDepositAmount(i).KeyUp, AddressOf Me.ComputeDepositAmount
                    AddHandler Me.mtxtActualDepositAmount(i).KeyPress, AddressOf Me.TextBox_Decimal_KeyPress_withMinusSign
                End If
                mtxtActualDepositAmount(i).Location = New System.Drawing.Point(200, 225 + i * 30)
                mtxtActualDepositAmount(i).Name = "txtUserAmount1_" & CStr(i)
                mtxtActualDepositAmount(i).TabIndex = i + 10
                mtxtActualDepositAmount(i).Text = ""
                mtxtActualDepositAmount(i).Visible = True

                If mchkAddAdhoc(i) Is Nothing Then
                    mchkAddAdhoc(i) = New cmpCheckbox(components)
                    Me.Controls.Add(mchkAddAdhoc(i))
                    mchkAddAdhoc(i).BackColor = System.Drawing.Color.White
                    mchkAddAdhoc(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mchkAddAdhoc(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mchkAddAdhoc(i).Size = New System.Drawing.Size(40, 20)
                    mchkAddAdhoc(i).TextAlign = System.Drawing.ContentAlignment.TopLeft
                    AddHandler Me.mchkAddAdhoc(i).CheckedChanged, AddressOf Me.ComputeDepositAmount
                End If
                mchkAddAdhoc(i).Location = New System.Drawing.Point(300, 225 + i * 30)
                mchkAddAdhoc(i).Name = "chkAddAdhoc1_" & CStr(i)
                mchkAddAdhoc(i).TabIndex = i + 10
                mchkAddAdhoc(i).Visible = True
                mchkAddAdhoc(i).Checked = False

                If mtxtAdhocDeposit(i) Is Nothing Then
                    mtxtAdhocDeposit(i) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtAdhocDeposit(i))
                    mtxtAdhocDeposit(i).BackColor = System.Drawing.Color.White
                    mtxtAdhocDeposit(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtAdhocDeposit(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtAdhocDeposit(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtAdhocDeposit(i).Size = New System.Drawing.Size(83, 20)
                    mtxtAdhocDeposit(i).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtAdhocDeposit(i).MaxLength = 12
                    mtxtAdhocDeposit(i).ReadOnly = False
                    AddHandler Me.mtxtAdhocDeposit(i).KeyUp, AddressOf Me.ComputeDepositAmount
                    AddHandler Me.mtxtAdhocDeposit(i).KeyPress, AddressOf Me.TextBox_Decimal_KeyPress_withMinusSign
                End If
                mtxtAdhocDeposit(i).Location = New System.Drawing.Point(350, 225 + i * 30)
                mtxtAdhocDeposit(i).Name = "txtUserAdhocAmount1_" & CStr(i)
                mtxtAdhocDeposit(i).TabIndex = i + 10
                mtxtAdhocDeposit(i).Visible = True
                mtxtAdhocDeposit(i).Text = ""
                mtxtAdhocDeposit(i).Enabled = False

                If mchkManualCollateral(i) Is Nothing Then
                    mchkManualCollateral(i) = New cmpCheckbox(components)
                    Me.Controls.Add(mchkManualCollateral(i))
                    mchkManualCollateral(i).BackColor = System.Drawing.Color.White
                    mchkManualCollateral(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mchkManualCollateral(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mchkManualCollateral(i).Size = New System.Drawing.Size(40, 20)
                    mchkManualCollateral(i).TextAlign = System.Drawing.ContentAlignment.TopLeft
                End If
                mchkManualCollateral(i).Location = New System.Drawing.Point(450, 225 + i * 30)
                mchkManualCollateral(i).Name = "chkManualCollateral1_" & CStr(i)
                mchkManualCollateral(i).TabIndex = i + 10
                mchkManualCollateral(i).Visible = True
                RemoveHandler Me.mchkManualCollateral(i).CheckedChanged, AddressOf Me.ComputeDepositAmount
                AddHandler Me.mchkManualCollateral(i).CheckedChanged, AddressOf Me.ComputeDepositAmount


                If mtxtManualCollateral(i) Is Nothing Then
                    mtxtManualCollateral(i) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtManualCollateral(i))
                    mtxtManualCollateral(i).BackColor = System.Drawing.Color.White
                    mtxtManualCollateral(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtManualCollateral(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtManualCollateral(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtManualCollateral(i).Size = New System.Drawing.Size(83, 20)
                    mtxtManualCollateral(i).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtManualCollateral(i).MaxLength = 12
                    AddHandler Me.mtxtManualCollateral(i).KeyPress, AddressOf Me.TextBox_Decimal_KeyPress_withMinusSign
                    AddHandler Me.mtxtManualCollateral(i).KeyUp, AddressOf Me.ComputeDepositAmount
                End If
                mtxtManualCollateral(i).Location = New System.Drawing.Point(510, 225 + i * 30)
                mtxtManualCollateral(i).Name = "txtManualCollateral1_" & CStr(i)
                mtxtManualCollateral(i).TabIndex = i + 10
                mtxtManualCollateral(i).Visible = True


                If mchkOtherDeposits(i) Is Nothing Then
                    mchkOtherDeposits(i) = New cmpCheckbox(components)
                    Me.Controls.Add(mchkOtherDeposits(i))
                    mchkOtherDeposits(i).BackColor = System.Drawing.Color.White
                    mchkOtherDeposits(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mchkOtherDeposits(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mchkOtherDeposits(i).Size = New System.Drawing.Size(40, 20)
                    mchkOtherDeposits(i).TextAlign = System.Drawing.ContentAlignment.TopLeft
                End If
                mchkOtherDeposits(i).Location = New System.Drawing.Point(600, 225 + i * 30)
                mchkOtherDeposits(i).Name = "chkOtherDeposits1_" & CStr(i)
                mchkOtherDeposits(i).TabIndex = i + 10
                mchkOtherDeposits(i).Visible = True
                RemoveHandler Me.mchkOtherDeposits(i).CheckedChanged, AddressOf Me.ComputeDepositAmount
                AddHandler Me.mchkOtherDeposits(i).CheckedChanged, AddressOf Me.ComputeDepositAmount

                If mtxtOtherDeposits(i) Is Nothing Then
                    mtxtOtherDeposits(i) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtOtherDeposits(i))
                    mtxtOtherDeposits(i).BackColor = System.Drawing.Color.White
                    mtxtOtherDeposits(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtOtherDeposits(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtOtherDeposits(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtOtherDeposits(i).Size = New System.Drawing.Size(83, 20)
                    mtxtOtherDeposits(i).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtOtherDeposits(i).MaxLength = 12
                    AddHandler Me.mtxtOtherDeposits(i).KeyPress, AddressOf Me.TextBox_Decimal_KeyPress_withMinusSign
                    AddHandler Me.mtxtOtherDeposits(i).KeyUp, AddressOf Me.ComputeDepositAmount
                End If
                mtxtOtherDeposits(i).Location = New System.Drawing.Point(660, 225 + i * 30)
                mtxtOtherDeposits(i).Name = "txtOtherDeposits1_" & CStr(i)
                mtxtOtherDeposits(i).TabIndex = i + 10
                mtxtOtherDeposits(i).Visible = True

                If mtxtMultiplicationFactor(i) Is Nothing Then
                    mtxtMultiplicationFactor(i) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtMultiplicationFactor(i))
                    mtxtMultiplicationFactor(i).BackColor = System.Drawing.Color.White
                    mtxtMultiplicationFactor(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtMultiplicationFactor(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtMultiplicationFactor(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtMultiplicationFactor(i).Size = New System.Drawing.Size(40, 20)
                    mtxtMultiplicationFactor(i).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtMultiplicationFactor(i).MaxLength = 5
                    AddHandler Me.mtxtMultiplicationFactor(i).KeyUp, AddressOf Me.ComputeDepositAmount
                    AddHandler Me.mtxtMultiplicationFactor(i).KeyPress, AddressOf Me.TextBox_Decimal_KeyPress_withoutMinusSign
                End If
                mtxtMultiplicationFactor(i).Location = New System.Drawing.Point(750, 225 + i * 30)
                mtxtMultiplicationFactor(i).Name = "txtFactor1_" & CStr(i)
                mtxtMultiplicationFactor(i).TabIndex = i + 10
                mtxtMultiplicationFactor(i).Visible = True
                mtxtMultiplicationFactor(i).Text = ""

                If mtxtDepositAmount(i) Is Nothing Then
                    mtxtDepositAmount(i) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtDepositAmount(i))
                    mtxtDepositAmount(i).BackColor = System.Drawing.Color.White
                    mtxtDepositAmount(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtDepositAmount(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtDepositAmount(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtDepositAmount(i).Size = New System.Drawing.Size(83, 20)
                    mtxtDepositAmount(i).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtDepositAmount(i).MaxLength = 12
                    mtxtDepositAmount(i).ReadOnly = True
                    AddHandler Me.mtxtDepositAmount(i).KeyUp, AddressOf Me.ComputeDepositAmount
                    AddHandler Me.mtxtDepositAmount(i).KeyPress, AddressOf Me.TextBox_Decimal_KeyPress_withMinusSign
                End If
                mtxtDepositAmount(i).Location = New System.Drawing.Point(800, 225 + i * 30)
                mtxtDepositAmount(i).Name = "txtUserDepositAmount1_" & CStr(i)
                mtxtDepositAmount(i).TabIndex = i + 10
                mtxtDepositAmount(i).Visible = True
                mtxtDepositAmount(i).Text = ""

                If mchkAddAdhocToMTM(i) Is Nothing Then
                    mchkAddAdhocToMTM(i) = New cmpCheckbox(components)
                    Me.Controls.Add(mchkAddAdhocToMTM(i))
                    mchkAddAdhocToMTM(i).BackColor = System.Drawing.Color.White
                    mchkAddAdhocToMTM(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mchkAddAdhocToMTM(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mchkAddAdhocToMTM(i).Size = New System.Drawing.Size(40, 20)
                    mchkAddAdhocToMTM(i).TextAlign = System.Drawing.ContentAlignment.TopLeft
                    AddHandler Me.mchkAddAdhocToMTM(i).CheckedChanged, AddressOf Me.ComputeDepositAmount
                End If
                mchkAddAdhocToMTM(i).Location = New System.Drawing.Point(890, 225 + i * 30)
                mchkAddAdhocToMTM(i).Name = "chkAddAdhocToMTM1_" & CStr(i)
                mchkAddAdhocToMTM(i).TabIndex = i + 10
                mchkAddAdhocToMTM(i).Visible = True
                mchkAddAdhocToMTM(i).Checked = False


                If mchkAddManualCollToMTM(i) Is Nothing Then
                    mchkAddManualCollToMTM(i) = New cmpCheckbox(components)
                    Me.Controls.Add(mchkAddManualCollToMTM(i))
                    mchkAddManualCollToMTM(i).BackColor = System.Drawing.Color.White
                    mchkAddManualCollToMTM(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mchkAddManualCollToMTM(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mchkAddManualCollToMTM(i).Size = New System.Drawing.Size(40, 20)
                    mchkAddManualCollToMTM(i).TextAlign = System.Drawing.ContentAlignment.TopLeft
                End If
                mchkAddManualCollToMTM(i).Location = New System.Drawing.Point(940, 225 + i * 30)
                mchkAddManualCollToMTM(i).Name = "chkAddManualCollToMTM1_" & CStr(i)
                mchkAddManualCollToMTM(i).TabIndex = i + 10
                mchkAddManualCollToMTM(i).Visible = True
                RemoveHandler Me.mchkAddManualCollToMTM(i).CheckedChanged, AddressOf Me.ComputeDepositAmount
                AddHandler Me.mchkAddManualCollToMTM(i).CheckedChanged, AddressOf Me.ComputeDepositAmount

                If mchkAddOtherDepToMTM(i) Is Nothing Then
                    mchkAddOtherDepToMTM(i) = New cmpCheckbox(components)
                    Me.Controls.Add(mchkAddOtherDepToMTM(i))
                    mchkAddOtherDepToMTM(i).BackColor = System.Drawing.Color.White
                    mchkAddOtherDepToMTM(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mchkAddOtherDepToMTM(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mchkAddOtherDepToMTM(i).Size = New System.Drawing.Size(40, 20)
                    mchkAddOtherDepToMTM(i).TextAlign = System.Drawing.ContentAlignment.TopLeft
                End If
                mchkAddOtherDepToMTM(i).Location = New System.Drawing.Point(980, 225 + i * 30)
                mchkAddOtherDepToMTM(i).Name = "chkAddOtherDepToMTM1_" & CStr(i)
                mchkAddOtherDepToMTM(i).TabIndex = i + 10
                mchkAddOtherDepToMTM(i).Visible = True
                RemoveHandler Me.mchkAddOtherDepToMTM(i).CheckedChanged, AddressOf Me.ComputeDepositAmount
                AddHandler Me.mchkAddOtherDepToMTM(i).CheckedChanged, AddressOf Me.ComputeDepositAmount

                If mtxtMTMFactor(i) Is Nothing Then
                    mtxtMTMFactor(i) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtMTMFactor(i))
                    mtxtMTMFactor(i).BackColor = System.Drawing.Color.White
                    mtxtMTMFactor(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtMTMFactor(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtMTMFactor(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtMTMFactor(i).Size = New System.Drawing.Size(40, 20)
                    mtxtMTMFactor(i).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtMTMFactor(i).MaxLength = 5
                    mtxtMTMFactor(i).ReadOnly = False
                    AddHandler Me.mtxtMTMFactor(i).KeyUp, AddressOf Me.ComputeDepositAmount
                    AddHandler Me.mtxtMTMFactor(i).KeyPress, AddressOf Me.TextBox_Decimal_KeyPress_withoutMinusSign
                End If
                mtxtMTMFactor(i).Location = New System.Drawing.Point(1020, 225 + i * 30)
                mtxtMTMFactor(i).Name = "txtMTMFactor1_" & CStr(i)
                mtxtMTMFactor(i).TabIndex = i + 10
                mtxtMTMFactor(i).Visible = True
                mtxtMTMFactor(i).Text = ""

                If mtxtMTMEffAmt(i) Is Nothing Then
                    mtxtMTMEffAmt(i) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtMTMEffAmt(i))
                    mtxtMTMEffAmt(i).BackColor = System.Drawing.Color.White
                    mtxtMTMEffAmt(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtMTMEffAmt(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtMTMEffAmt(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtMTMEffAmt(i).Size = New System.Drawing.Size(83, 20)
                    mtxtMTMEffAmt(i).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtMTMEffAmt(i).MaxLength = 12
                    mtxtMTMEffAmt(i).ReadOnly = False
                    AddHandler Me.mtxtMTMEffAmt(i).KeyUp, AddressOf Me.ComputeDepositAmount
                    AddHandler Me.mtxtMTMEffAmt(i).KeyPress, AddressOf Me.TextBox_Decimal_KeyPress_withMinusSign
                    AddHandler Me.mtxtMTMEffAmt(i).KeyPress, AddressOf Me.ClearMTMFactor
                End If
                mtxtMTMEffAmt(i).Location = New System.Drawing.Point(1108, 225 + i * 30)
                mtxtMTMEffAmt(i).Name = "txtMTMEffAmt1_" & CStr(i)
                mtxtMTMEffAmt(i).TabIndex = i + 10
                mtxtMTMEffAmt(i).Visible = True
                mtxtMTMEffAmt(i).Text = ""

                If mchkDelete(i) Is Nothing Then
                    mchkDelete(i) = New cmpCheckbox(components)
                    Me.Controls.Add(mchkDelete(i))
                    mchkDelete(i).BackColor = System.Drawing.Color.White
                    mchkDelete(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mchkDelete(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mchkDelete(i).Size = New System.Drawing.Size(40, 20)
                    mchkDelete(i).TextAlign = System.Drawing.ContentAlignment.TopLeft
                End If
                mchkDelete(i).Location = New System.Drawing.Point(1203, 225 + i * 30)
                mchkDelete(i).Name = "chkDelete1_" & CStr(i)
                mchkDelete(i).TabIndex = i + 10
                mchkDelete(i).Visible = True
                mchkDelete(i).Checked = False

                strDepositDetails = ""
                For Each iExchangeVariable In EachDeposit
                    If iExchangeVariable > 0 Then
                        strDepositDetails = strDepositDetails + CStr(iExchangeVariable) + "|"
                    Else
                        strDepositDetails = strDepositDetails + "|"
                    End If
                Next
                mtxtDepositAmount(i).Tag = strDepositDetails

                lstrDepositType = UCase(lstrDepositType).Trim

                If mblnAllowUserDeposits = False AndAlso mblockDeposits.Length > 0 Then
                    For Each strActualDepositName In mblockDeposits
                        blnDepositAllowed = Not (strActualDepositName.Trim = "") AndAlso (lstrDepositType.IndexOf(UCase(strActualDepositName)) <> -1)
                        If blnDepositAllowed Then

                            ComputeDepositAmount(mtxtActualDepositAmount(i), Nothing)
                            ComputeDepositAmount(mtxtMultiplicationFactor(i), Nothing)

                            mtxtDepositAmount(i).Enabled = False
                            mtxtMultiplicationFactor(i).Enabled = False
                            mtxtActualDepositAmount(i).Enabled = False
                            mtxtAdhocDeposit(i).Enabled = False

                            Exit For
                        End If
                    Next
                End If

                If Not mblnAllowToChangeAmt And mlngId <> Constants.General.ADD_MODE Then
                    mtxtActualDepositAmount(i).Enabled = False
                End If


            Else
                If Not i = 0 Then
                    mtxtDepositAmount(i).Visible = False
                    mlblDepositType(i).Visible = False
                    mtxtMultiplicationFactor(i).Visible = False
                    mtxtActualDepositAmount(i).Visible = False
                    mtxtAdhocDeposit(i).Visible = False
                    mchkAddAdhoc(i).Visible = False
                    mchkDelete(i).Visible = False
                    mtxtMTMFactor(i).Visible = False
                    mtxtMTMEffAmt(i).Visible = False
                    mchkAddAdhocToMTM(i).Visible = False

                    mchkManualCollateral(i).Visible = False
                    mtxtManualCollateral(i).Visible = False
                    mchkOtherDeposits(i).Visible = False
                    mtxtOtherDeposits(i).Visible = False
                    mchkAddManualCollToMTM(i).Visible = False
                    mchkAddOtherDepToMTM(i).Visible = False
                End If
            End If

        Next i
        mintCommodityDepositLevel = pintCommodityDepositLevel
        mintSecurityDepositLevel = pintSecurityDepositLevel
    End Sub
End Class
