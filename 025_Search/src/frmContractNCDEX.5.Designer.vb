Partial Public Class frmContractNCDEX
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        'NCDReAdmissionDate
        Me.NCDReAdmissionDate.Size = New System.Drawing.Size(105, 16)
        Me.NCDReAdmissionDate.SkipBackColorOverride = False
        Me.NCDReAdmissionDate.SkipFontOverride = False
        Me.NCDReAdmissionDate.SkipForeColorOverride = False
        Me.NCDReAdmissionDate.TabIndex = 171
        Me.NCDReAdmissionDate.Text = " ReAdmission Date"
        'NCDRecordDate
        Me.NCDRecordDate.AutoSize = True
        Me.NCDRecordDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDRecordDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDRecordDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDRecordDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDRecordDate.Location = New System.Drawing.Point(280, 163)
        Me.NCDRecordDate.Name = "NCDRecordDate"
        Me.NCDRecordDate.Size = New System.Drawing.Size(75, 16)
        Me.NCDRecordDate.SkipBackColorOverride = False
        Me.NCDRecordDate.SkipFontOverride = False
        Me.NCDRecordDate.SkipForeColorOverride = False
        Me.NCDRecordDate.TabIndex = 172
        Me.NCDRecordDate.Text = " Record Date"
        'NCDLowPriceRange
        Me.NCDLowPriceRange.AutoSize = True
        Me.NCDLowPriceRange.BackColor = System.Drawing.SystemColors.Control
        Me.NCDLowPriceRange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDLowPriceRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDLowPriceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDLowPriceRange.Location = New System.Drawing.Point(280, 186)
        Me.NCDLowPriceRange.Name = "NCDLowPriceRange"
        Me.NCDLowPriceRange.Size = New System.Drawing.Size(98, 16)
        Me.NCDLowPriceRange.SkipBackColorOverride = False
        Me.NCDLowPriceRange.SkipFontOverride = False
        Me.NCDLowPriceRange.SkipForeColorOverride = False
        Me.NCDLowPriceRange.TabIndex = 173
        Me.NCDLowPriceRange.Text = " Low Price Range"
        'NCDHighPriceRange
        Me.NCDHighPriceRange.AutoSize = True
        Me.NCDHighPriceRange.BackColor = System.Drawing.SystemColors.Control
        Me.NCDHighPriceRange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDHighPriceRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDHighPriceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDHighPriceRange.Location = New System.Drawing.Point(280, 208)
        Me.NCDHighPriceRange.Name = "NCDHighPriceRange"
        Me.NCDHighPriceRange.SkipBackColorOverride = False
        Me.NCDHighPriceRange.SkipFontOverride = False
        Me.NCDHighPriceRange.SkipForeColorOverride = False
        Me.NCDHighPriceRange.TabIndex = 174
        Me.NCDHighPriceRange.Text = " High Price Range"
        'NCDNoDeliveryStartDate
        Me.NCDNoDeliveryStartDate.AutoSize = True
        Me.NCDNoDeliveryStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDNoDeliveryStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDNoDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDNoDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDNoDeliveryStartDate.Location = New System.Drawing.Point(280, 230)
        Me.NCDNoDeliveryStartDate.Name = "NCDNoDeliveryStartDate"
        Me.NCDNoDeliveryStartDate.Size = New System.Drawing.Size(115, 16)
        Me.NCDNoDeliveryStartDate.SkipBackColorOverride = False
        Me.NCDNoDeliveryStartDate.SkipFontOverride = False
        Me.NCDNoDeliveryStartDate.SkipForeColorOverride = False
        Me.NCDNoDeliveryStartDate.TabIndex = 176
        Me.NCDNoDeliveryStartDate.Text = " NoDeliveryStartDate"
        'NCDNoDeliveryEndDate
        Me.NCDNoDeliveryEndDate.AutoSize = True
        Me.NCDNoDeliveryEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDNoDeliveryEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDNoDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDNoDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDNoDeliveryEndDate.Location = New System.Drawing.Point(280, 253)
        Me.NCDNoDeliveryEndDate.Name = "NCDNoDeliveryEndDate"
        Me.NCDNoDeliveryEndDate.Size = New System.Drawing.Size(111, 16)
        Me.NCDNoDeliveryEndDate.SkipBackColorOverride = False
        Me.NCDNoDeliveryEndDate.SkipFontOverride = False
        Me.NCDNoDeliveryEndDate.SkipForeColorOverride = False
        Me.NCDNoDeliveryEndDate.TabIndex = 177
        Me.NCDNoDeliveryEndDate.Text = " NoDeliveryEndDate"
        'NCDEligibilityIndicator
        Me.NCDEligibilityIndicator.AutoSize = True
        Me.NCDEligibilityIndicator.BackColor = System.Drawing.SystemColors.Control
        Me.NCDEligibilityIndicator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDEligibilityIndicator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDEligibilityIndicator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDEligibilityIndicator.Location = New System.Drawing.Point(280, 275)
        Me.NCDEligibilityIndicator.Name = "NCDEligibilityIndicator"
        Me.NCDEligibilityIndicator.Size = New System.Drawing.Size(103, 16)
        Me.NCDEligibilityIndicator.SkipBackColorOverride = False
        Me.NCDEligibilityIndicator.SkipFontOverride = False
        Me.NCDEligibilityIndicator.SkipForeColorOverride = False
        Me.NCDEligibilityIndicator.TabIndex = 178
        Me.NCDEligibilityIndicator.Text = " Eligibility Indicator"
        'NCDBookClosureStartDate
        Me.NCDBookClosureStartDate.AutoSize = True
        Me.NCDBookClosureStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDBookClosureStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDBookClosureStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDBookClosureStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDBookClosureStartDate.Location = New System.Drawing.Point(280, 297)
        Me.NCDBookClosureStartDate.Name = "NCDBookClosureStartDate"
        Me.NCDBookClosureStartDate.Size = New System.Drawing.Size(124, 16)
        Me.NCDBookClosureStartDate.SkipBackColorOverride = False
        Me.NCDBookClosureStartDate.SkipFontOverride = False
        Me.NCDBookClosureStartDate.SkipForeColorOverride = False
        Me.NCDBookClosureStartDate.TabIndex = 179
        Me.NCDBookClosureStartDate.Text = " BookClosureStartDate"
        'NCDBookClosureEndDate
        Me.NCDBookClosureEndDate.AutoSize = True
        Me.NCDBookClosureEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDBookClosureEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDBookClosureEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDBookClosureEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDBookClosureEndDate.Location = New System.Drawing.Point(280, 319)
        Me.NCDBookClosureEndDate.Name = "NCDBookClosureEndDate"
        Me.NCDBookClosureEndDate.Size = New System.Drawing.Size(121, 16)
        Me.NCDBookClosureEndDate.SkipBackColorOverride = False
        Me.NCDBookClosureEndDate.SkipFontOverride = False
        Me.NCDBookClosureEndDate.SkipForeColorOverride = False
        Me.NCDBookClosureEndDate.TabIndex = 180
        Me.NCDBookClosureEndDate.Text = " BookClosureEndDate"
        'NCDExerciseStartDate
        Me.NCDExerciseStartDate.AutoSize = True
        Me.NCDExerciseStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDExerciseStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDExerciseStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDExerciseStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDExerciseStartDate.Location = New System.Drawing.Point(280, 342)
        Me.NCDExerciseStartDate.Name = "NCDExerciseStartDate"
        Me.NCDExerciseStartDate.Size = New System.Drawing.Size(103, 16)
        Me.NCDExerciseStartDate.SkipBackColorOverride = False
        Me.NCDExerciseStartDate.SkipFontOverride = False
        Me.NCDExerciseStartDate.SkipForeColorOverride = False
        Me.NCDExerciseStartDate.TabIndex = 181
        Me.NCDExerciseStartDate.Text = " ExerciseStartDate"
        'NCDExerciseEndDate
        Me.NCDExerciseEndDate.AutoSize = True
        Me.NCDExerciseEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDExerciseEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDExerciseEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDExerciseEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDExerciseEndDate.Location = New System.Drawing.Point(280, 364)
        Me.NCDExerciseEndDate.Name = "NCDExerciseEndDate"
        Me.NCDExerciseEndDate.Size = New System.Drawing.Size(99, 16)
        Me.NCDExerciseEndDate.SkipBackColorOverride = False
        Me.NCDExerciseEndDate.SkipFontOverride = False
        Me.NCDExerciseEndDate.SkipForeColorOverride = False
        Me.NCDExerciseEndDate.TabIndex = 182
        Me.NCDExerciseEndDate.Text = " ExerciseEndDate"
        'NCDOldToken
        Me.NCDOldToken.AutoSize = True
        Me.NCDOldToken.BackColor = System.Drawing.SystemColors.Control
        Me.NCDOldToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDOldToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDOldToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDOldToken.Location = New System.Drawing.Point(280, 386)
        Me.NCDOldToken.Name = "NCDOldToken"
        Me.NCDOldToken.Size = New System.Drawing.Size(64, 16)
        Me.NCDOldToken.SkipBackColorOverride = False
        Me.NCDOldToken.SkipFontOverride = False
        Me.NCDOldToken.SkipForeColorOverride = False
        Me.NCDOldToken.TabIndex = 183
        Me.NCDOldToken.Text = " Old Token"
        'NCDAssetInstrument
        Me.NCDAssetInstrument.AutoSize = True
        Me.NCDAssetInstrument.BackColor = System.Drawing.SystemColors.Control
        Me.NCDAssetInstrument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDAssetInstrument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDAssetInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDAssetInstrument.Location = New System.Drawing.Point(280, 409)
        Me.NCDAssetInstrument.Name = "NCDAssetInstrument"
        Me.NCDAssetInstrument.Size = New System.Drawing.Size(92, 16)
        Me.NCDAssetInstrument.SkipBackColorOverride = False
        Me.NCDAssetInstrument.SkipFontOverride = False
        Me.NCDAssetInstrument.SkipForeColorOverride = False
        Me.NCDAssetInstrument.TabIndex = 184
        Me.NCDAssetInstrument.Text = "  AssetInstrument"
        'NCDAssetName
        Me.NCDAssetName.AutoSize = True
        Me.NCDAssetName.BackColor = System.Drawing.SystemColors.Control
        Me.NCDAssetName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDAssetName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDAssetName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDAssetName.Location = New System.Drawing.Point(280, 431)
        Me.NCDAssetName.Name = "NCDAssetName"
        Me.NCDAssetName.Size = New System.Drawing.Size(69, 16)
        Me.NCDAssetName.SkipBackColorOverride = False
        Me.NCDAssetName.SkipFontOverride = False
        Me.NCDAssetName.SkipForeColorOverride = False
        Me.NCDAssetName.TabIndex = 185
        Me.NCDAssetName.Text = "  AssetName"
        'NCDAssetToken
        Me.NCDAssetToken.AutoSize = True
        Me.NCDAssetToken.BackColor = System.Drawing.SystemColors.Control
        Me.NCDAssetToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDAssetToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDAssetToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDAssetToken.Location = New System.Drawing.Point(280, 453)
        Me.NCDAssetToken.Name = "NCDAssetToken"
        Me.NCDAssetToken.Size = New System.Drawing.Size(74, 16)
        Me.NCDAssetToken.SkipBackColorOverride = False
        Me.NCDAssetToken.SkipFontOverride = False
        Me.NCDAssetToken.SkipForeColorOverride = False
        Me.NCDAssetToken.TabIndex = 186
        Me.NCDAssetToken.Text = " Asset Token"
        'NCDIntrinsicValue
        Me.NCDIntrinsicValue.AutoSize = True
        Me.NCDIntrinsicValue.BackColor = System.Drawing.SystemColors.Control
        Me.NCDIntrinsicValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDIntrinsicValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDIntrinsicValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDIntrinsicValue.Location = New System.Drawing.Point(152, 856)
        Me.NCDIntrinsicValue.Name = "NCDIntrinsicValue"
        Me.NCDIntrinsicValue.Size = New System.Drawing.Size(83, 16)
        Me.NCDIntrinsicValue.SkipBackColorOverride = False
        Me.NCDIntrinsicValue.SkipFontOverride = False
        Me.NCDIntrinsicValue.SkipForeColorOverride = False
        Me.NCDIntrinsicValue.TabIndex = 187
        Me.NCDIntrinsicValue.Text = " Intrinsic Value"
        Me.NCDIntrinsicValue.Visible = False
        'NCDExtrinsicValue
        Me.NCDExtrinsicValue.AutoSize = True
        Me.NCDExtrinsicValue.BackColor = System.Drawing.SystemColors.Control
        Me.NCDExtrinsicValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDExtrinsicValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDExtrinsicValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDExtrinsicValue.Location = New System.Drawing.Point(152, 880)
        Me.NCDExtrinsicValue.Name = "NCDExtrinsicValue"
        Me.NCDExtrinsicValue.Size = New System.Drawing.Size(87, 16)
        Me.NCDExtrinsicValue.SkipBackColorOverride = False
        Me.NCDExtrinsicValue.SkipFontOverride = False
        Me.NCDExtrinsicValue.SkipForeColorOverride = False
        Me.NCDExtrinsicValue.TabIndex = 188
        Me.NCDExtrinsicValue.Text = " Extrinsic Value"
        Me.NCDExtrinsicValue.Visible = False
        'NCDPurpose
        Me.NCDPurpose.AutoSize = True
        Me.NCDPurpose.BackColor = System.Drawing.SystemColors.Control
        Me.NCDPurpose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDPurpose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDPurpose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDPurpose.Location = New System.Drawing.Point(152, 928)
        Me.NCDPurpose.Name = "NCDPurpose"
        Me.NCDPurpose.Size = New System.Drawing.Size(54, 16)
        Me.NCDPurpose.SkipBackColorOverride = False
        Me.NCDPurpose.SkipFontOverride = False
        Me.NCDPurpose.SkipForeColorOverride = False
        Me.NCDPurpose.TabIndex = 189
        Me.NCDPurpose.Text = " Purpose"
        Me.NCDPurpose.Visible = False
        'txtNCDIssueMaturityDate
        Me.txtNCDIssueMaturityDate.BackColor = System.Drawing.Color.White
        Me.txtNCDIssueMaturityDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDIssueMaturityDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDIssueMaturityDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDIssueMaturityDate.Location = New System.Drawing.Point(416, 52)
        Me.txtNCDIssueMaturityDate.Name = "txtNCDIssueMaturityDate"
        Me.txtNCDIssueMaturityDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDIssueMaturityDate.TabIndex = 262
        Me.txtNCDIssueMaturityDate.Text = ""
        'TextBox2
        Me.TextBox2.BackColor = System.Drawing.Color.White
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox2.Location = New System.Drawing.Point(152, 976)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(48, 20)
        Me.TextBox2.TabIndex = 226
        Me.TextBox2.Text = ""
        Me.TextBox2.Visible = False
        'TextBox3
        Me.TextBox3.BackColor = System.Drawing.Color.White
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox3.Location = New System.Drawing.Point(208, 1000)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(48, 20)
        Me.TextBox3.TabIndex = 190
        Me.TextBox3.Text = ""
        Me.TextBox3.Visible = False
        'TextBox4
        Me.TextBox4.BackColor = System.Drawing.Color.White
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox4.Location = New System.Drawing.Point(152, 1000)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(48, 20)
        Me.TextBox4.TabIndex = 227
        Me.TextBox4.Text = ""
        Me.TextBox4.Visible = False
        'TextBox5
        Me.TextBox5.BackColor = System.Drawing.Color.White
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox5.Location = New System.Drawing.Point(152, 1024)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(48, 20)
        Me.TextBox5.TabIndex = 228
        Me.TextBox5.Text = ""
        Me.TextBox5.Visible = False
        'TextBox6
        Me.TextBox6.BackColor = System.Drawing.Color.White
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox6.Location = New System.Drawing.Point(208, 952)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(48, 20)
        Me.TextBox6.TabIndex = 191
        Me.TextBox6.Text = ""
        Me.TextBox6.Visible = False
        'TextBox7
        Me.TextBox7.BackColor = System.Drawing.Color.White
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox7.Location = New System.Drawing.Point(208, 1024)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(48, 20)
        Me.TextBox7.TabIndex = 192
        Me.TextBox7.Text = ""
        Me.TextBox7.Visible = False
        'TextBox8
        Me.TextBox8.BackColor = System.Drawing.Color.White
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox8.Location = New System.Drawing.Point(152, 952)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(48, 20)
        Me.TextBox8.TabIndex = 234
        Me.TextBox8.Text = ""
        Me.TextBox8.Visible = False
        '
        'pnlFindContract
        '
        Me.pnlFindContract.Controls.Add(Me.lstContract)
        Me.pnlFindContract.Controls.Add(Me.splContract2)
        Me.pnlFindContract.Controls.Add(Me.pnlFind)
        Me.pnlFindContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFindContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFindContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFindContract.Location = New System.Drawing.Point(0, 0)
        Me.pnlFindContract.Name = "pnlFindContract"
        Me.pnlFindContract.Size = New System.Drawing.Size(245, 599)
        Me.pnlFindContract.SkipBackColorOverride = True
        Me.pnlFindContract.TabIndex = 7
        '
        'lstContract
        '
        Me.lstContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstContract.FullRowSelect = True
        Me.lstContract.HideSelection = False
        Me.lstContract.Location = New System.Drawing.Point(0, 0)
        Me.lstContract.MultiSelect = False
        Me.lstContract.Name = "lstContract"
        Me.lstContract.Size = New System.Drawing.Size(245, 399)
        Me.lstContract.TabIndex = 4
        Me.lstContract.View = System.Windows.Forms.View.Details
        '
        'splContract2
        '
        Me.splContract2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splContract2.Location = New System.Drawing.Point(0, 399)
        Me.splContract2.Name = "splContract2"
        Me.splContract2.Size = New System.Drawing.Size(245, 7)
        Me.splContract2.TabIndex = 2
        Me.splContract2.TabStop = False
        '
        'pnlFind
        '
        Me.pnlFind.AutoScroll = True
        Me.pnlFind.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFind.Controls.Add(Me.txtToken)
        Me.pnlFind.Controls.Add(Me.txtOptionType)
        Me.pnlFind.Controls.Add(Me.lblInstrument)
        Me.pnlFind.Controls.Add(Me.lblSymbol)
        Me.pnlFind.Controls.Add(Me.ctlExpiryDate)
        Me.pnlFind.Controls.Add(Me.btnClearAll)
        Me.pnlFind.Controls.Add(Me.btnGetSelectedContract)
        Me.pnlFind.Controls.Add(Me.lblExpiryDate)
        Me.pnlFind.Controls.Add(Me.btnFind)
        Me.pnlFind.Controls.Add(Me.txtSymbol)
        Me.pnlFind.Controls.Add(Me.txtInstrumentName)
        Me.pnlFind.Controls.Add(Me.lblOptionType)
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFind.Location = New System.Drawing.Point(0, 406)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(245, 193)
        Me.pnlFind.SkipBackColorOverride = False
        Me.pnlFind.TabIndex = 1
        '
        'txtToken
        '
        Me.txtToken.BackColor = System.Drawing.Color.White
        Me.txtToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtToken.Location = New System.Drawing.Point(72, 88)
        Me.txtToken.Name = "txtToken"
        Me.txtToken.Size = New System.Drawing.Size(64, 20)
        Me.txtToken.TabIndex = 15
        Me.txtToken.Text = ""
        Me.txtToken.Visible = False
        '
        'txtOptionType
        '
        Me.txtOptionType.BackColor = System.Drawing.Color.White
        Me.txtOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOptionType.Location = New System.Drawing.Point(64, 80)
        Me.txtOptionType.Name = "txtOptionType"
        Me.txtOptionType.Size = New System.Drawing.Size(125, 20)
        Me.txtOptionType.TabIndex = 13
        Me.txtOptionType.Text = ""
        '
        'lblInstrument
        '
        Me.lblInstrument.AutoSize = True
        Me.lblInstrument.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstrument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstrument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstrument.Location = New System.Drawing.Point(8, 32)
        Me.lblInstrument.Name = "lblInstrument"
        Me.lblInstrument.Size = New System.Drawing.Size(56, 16)
        Me.lblInstrument.SkipBackColorOverride = False
        Me.lblInstrument.SkipFontOverride = False
        Me.lblInstrument.SkipForeColorOverride = False
        Me.lblInstrument.TabIndex = 12
        Me.lblInstrument.Text = "Inst Name"
        Me.lblInstrument.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(8, 7)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(42, 16)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 11
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.Location = New System.Drawing.Point(64, 56)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.Size = New System.Drawing.Size(125, 24)
        Me.ctlExpiryDate.TabIndex = 8
        '
        'btnClearAll
        '
        Me.btnClearAll.ChangeBackGroundImageAtRunTime = False
        Me.btnClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnClearAll.Location = New System.Drawing.Point(124, 112)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(68, 19)
        Me.btnClearAll.TabIndex = 7
        Me.btnClearAll.Text = "&Clear All"
        '
        'btnGetSelectedContract
        '
        Me.btnGetSelectedContract.ChangeBackGroundImageAtRunTime = False
        Me.btnGetSelectedContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetSelectedContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetSelectedContract.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnGetSelectedContract.Location = New System.Drawing.Point(52, 135)
        Me.btnGetSelectedContract.Name = "btnGetSelectedContract"
        Me.btnGetSelectedContract.Size = New System.Drawing.Size(141, 18)
        Me.btnGetSelectedContract.TabIndex = 6
        Me.btnGetSelectedContract.Text = "&Get Selected Contract"
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpiryDate.Location = New System.Drawing.Point(8, 56)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(51, 16)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 5
        Me.lblExpiryDate.Text = "Exp Date"
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnFind.Location = New System.Drawing.Point(52, 112)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(68, 19)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = "&Find"
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.Location = New System.Drawing.Point(64, 6)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(125, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'txtInstrumentName
        '
        Me.txtInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtInstrumentName.Location = New System.Drawing.Point(64, 32)
        Me.txtInstrumentName.Name = "txtInstrumentName"
        Me.txtInstrumentName.Size = New System.Drawing.Size(125, 20)
        Me.txtInstrumentName.TabIndex = 1
        Me.txtInstrumentName.Text = ""
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptionType.Location = New System.Drawing.Point(8, 80)
        Me.lblOptionType.Name = "lblOptionType"
        Me.lblOptionType.Size = New System.Drawing.Size(51, 16)
        Me.lblOptionType.SkipBackColorOverride = False
        Me.lblOptionType.SkipFontOverride = False
        Me.lblOptionType.SkipForeColorOverride = False
        Me.lblOptionType.TabIndex = 14
        Me.lblOptionType.Text = "Opt Type"
        Me.lblOptionType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlAllControls
        '
        Me.pnlAllControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAllControls.Controls.Add(Me.tabContract)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAllControls.Location = New System.Drawing.Point(245, 19)
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.pnlAllControls.Size = New System.Drawing.Size(723, 558)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.TabIndex = 264
        '
        'frmContractNCDEX
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(968, 599)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindContract)
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MyText = "NCDEX Contract"
        Me.Name = "frmContractNCDEX"
        Me.Text = "NCDEX Contract"
        Me.Controls.SetChildIndex(Me.pnlFindContract, 0)
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        Me.tabContract.ResumeLayout(False)
        Me.tapNCDEXContract.ResumeLayout(False)
        Me.pnlFindContract.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
