Partial Public Class frmUser
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'chkEQ_DER_OPT_OtherDep
        '
        Me.chkEQ_DER_OPT_OtherDep.Location = New System.Drawing.Point(237, 61)
        Me.chkEQ_DER_OPT_OtherDep.Name = "chkEQ_DER_OPT_OtherDep"
        Me.chkEQ_DER_OPT_OtherDep.Size = New System.Drawing.Size(16, 16)
        Me.chkEQ_DER_OPT_OtherDep.SkipBackColorOverride = False
        Me.chkEQ_DER_OPT_OtherDep.SkipFontOverride = False
        Me.chkEQ_DER_OPT_OtherDep.SkipForeColorOverride = False
        Me.chkEQ_DER_OPT_OtherDep.TabIndex = 164
        Me.chkEQ_DER_OPT_OtherDep.UseVisualStyleBackColor = False
        '
        'chkEQ_DER_FUT_CFS
        '
        Me.chkEQ_DER_FUT_CFS.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQ_DER_FUT_CFS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQ_DER_FUT_CFS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQ_DER_FUT_CFS.Location = New System.Drawing.Point(323, 37)
        Me.chkEQ_DER_FUT_CFS.Name = "chkEQ_DER_FUT_CFS"
        Me.chkEQ_DER_FUT_CFS.Size = New System.Drawing.Size(16, 16)
        Me.chkEQ_DER_FUT_CFS.SkipBackColorOverride = False
        Me.chkEQ_DER_FUT_CFS.SkipFontOverride = False
        Me.chkEQ_DER_FUT_CFS.SkipForeColorOverride = False
        Me.chkEQ_DER_FUT_CFS.TabIndex = 163
        Me.chkEQ_DER_FUT_CFS.UseVisualStyleBackColor = False
        '
        'chkEQ_DER_FUT_OtherDep
        '
        Me.chkEQ_DER_FUT_OtherDep.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQ_DER_FUT_OtherDep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQ_DER_FUT_OtherDep.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQ_DER_FUT_OtherDep.Location = New System.Drawing.Point(237, 37)
        Me.chkEQ_DER_FUT_OtherDep.Name = "chkEQ_DER_FUT_OtherDep"
        Me.chkEQ_DER_FUT_OtherDep.Size = New System.Drawing.Size(16, 16)
        Me.chkEQ_DER_FUT_OtherDep.SkipBackColorOverride = False
        Me.chkEQ_DER_FUT_OtherDep.SkipFontOverride = False
        Me.chkEQ_DER_FUT_OtherDep.SkipForeColorOverride = False
        Me.chkEQ_DER_FUT_OtherDep.TabIndex = 162
        Me.chkEQ_DER_FUT_OtherDep.UseVisualStyleBackColor = False
        '
        'chkEQCFS
        '
        Me.chkEQCFS.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQCFS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQCFS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQCFS.Location = New System.Drawing.Point(323, 14)
        Me.chkEQCFS.Name = "chkEQCFS"
        Me.chkEQCFS.Size = New System.Drawing.Size(16, 16)
        Me.chkEQCFS.SkipBackColorOverride = False
        Me.chkEQCFS.SkipFontOverride = False
        Me.chkEQCFS.SkipForeColorOverride = False
        Me.chkEQCFS.TabIndex = 161
        Me.chkEQCFS.UseVisualStyleBackColor = False
        '
        'chkEQOtherDep
        '
        Me.chkEQOtherDep.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQOtherDep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQOtherDep.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQOtherDep.Location = New System.Drawing.Point(237, 15)
        Me.chkEQOtherDep.Name = "chkEQOtherDep"
        Me.chkEQOtherDep.Size = New System.Drawing.Size(16, 16)
        Me.chkEQOtherDep.SkipBackColorOverride = False
        Me.chkEQOtherDep.SkipFontOverride = False
        Me.chkEQOtherDep.SkipForeColorOverride = False
        Me.chkEQOtherDep.TabIndex = 160
        Me.chkEQOtherDep.UseVisualStyleBackColor = False
        '
        'chkOTHERS_SEG_ManualColl
        '
        Me.chkOTHERS_SEG_ManualColl.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkOTHERS_SEG_ManualColl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOTHERS_SEG_ManualColl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkOTHERS_SEG_ManualColl.Location = New System.Drawing.Point(144, 196)
        Me.chkOTHERS_SEG_ManualColl.Name = "chkOTHERS_SEG_ManualColl"
        Me.chkOTHERS_SEG_ManualColl.Size = New System.Drawing.Size(16, 16)
        Me.chkOTHERS_SEG_ManualColl.SkipBackColorOverride = False
        Me.chkOTHERS_SEG_ManualColl.SkipFontOverride = False
        Me.chkOTHERS_SEG_ManualColl.SkipForeColorOverride = False
        Me.chkOTHERS_SEG_ManualColl.TabIndex = 156
        Me.chkOTHERS_SEG_ManualColl.UseVisualStyleBackColor = False
        '
        'chkCOM_DER_OPT_ManualColl
        '
        Me.chkCOM_DER_OPT_ManualColl.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCOM_DER_OPT_ManualColl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCOM_DER_OPT_ManualColl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCOM_DER_OPT_ManualColl.Location = New System.Drawing.Point(144, 169)
        Me.chkCOM_DER_OPT_ManualColl.Name = "chkCOM_DER_OPT_ManualColl"
        Me.chkCOM_DER_OPT_ManualColl.Size = New System.Drawing.Size(16, 16)
        Me.chkCOM_DER_OPT_ManualColl.SkipBackColorOverride = False
        Me.chkCOM_DER_OPT_ManualColl.SkipFontOverride = False
        Me.chkCOM_DER_OPT_ManualColl.SkipForeColorOverride = False
        Me.chkCOM_DER_OPT_ManualColl.TabIndex = 154
        Me.chkCOM_DER_OPT_ManualColl.UseVisualStyleBackColor = False
        '
        'chkCOM_DER_FUT_ManualColl
        '
        Me.chkCOM_DER_FUT_ManualColl.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCOM_DER_FUT_ManualColl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCOM_DER_FUT_ManualColl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCOM_DER_FUT_ManualColl.Location = New System.Drawing.Point(144, 142)
        Me.chkCOM_DER_FUT_ManualColl.Name = "chkCOM_DER_FUT_ManualColl"
        Me.chkCOM_DER_FUT_ManualColl.Size = New System.Drawing.Size(16, 16)
        Me.chkCOM_DER_FUT_ManualColl.SkipBackColorOverride = False
        Me.chkCOM_DER_FUT_ManualColl.SkipFontOverride = False
        Me.chkCOM_DER_FUT_ManualColl.SkipForeColorOverride = False
        Me.chkCOM_DER_FUT_ManualColl.TabIndex = 152
        Me.chkCOM_DER_FUT_ManualColl.UseVisualStyleBackColor = False
        '
        'chkCUR_DER_OPT_ManualColl
        '
        Me.chkCUR_DER_OPT_ManualColl.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCUR_DER_OPT_ManualColl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCUR_DER_OPT_ManualColl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCUR_DER_OPT_ManualColl.Location = New System.Drawing.Point(145, 114)
        Me.chkCUR_DER_OPT_ManualColl.Name = "chkCUR_DER_OPT_ManualColl"
        Me.chkCUR_DER_OPT_ManualColl.Size = New System.Drawing.Size(16, 16)
        Me.chkCUR_DER_OPT_ManualColl.SkipBackColorOverride = False
        Me.chkCUR_DER_OPT_ManualColl.SkipFontOverride = False
        Me.chkCUR_DER_OPT_ManualColl.SkipForeColorOverride = False
        Me.chkCUR_DER_OPT_ManualColl.TabIndex = 150
        Me.chkCUR_DER_OPT_ManualColl.UseVisualStyleBackColor = False
        '
        'chkCUR_DER_FUT_ManualColl
        '
        Me.chkCUR_DER_FUT_ManualColl.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCUR_DER_FUT_ManualColl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCUR_DER_FUT_ManualColl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCUR_DER_FUT_ManualColl.Location = New System.Drawing.Point(145, 87)
        Me.chkCUR_DER_FUT_ManualColl.Name = "chkCUR_DER_FUT_ManualColl"
        Me.chkCUR_DER_FUT_ManualColl.Size = New System.Drawing.Size(16, 16)
        Me.chkCUR_DER_FUT_ManualColl.SkipBackColorOverride = False
        Me.chkCUR_DER_FUT_ManualColl.SkipFontOverride = False
        Me.chkCUR_DER_FUT_ManualColl.SkipForeColorOverride = False
        Me.chkCUR_DER_FUT_ManualColl.TabIndex = 148
        Me.chkCUR_DER_FUT_ManualColl.UseVisualStyleBackColor = False
        '
        'chkEQ_DER_OPT_ManualColl
        '
        Me.chkEQ_DER_OPT_ManualColl.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQ_DER_OPT_ManualColl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQ_DER_OPT_ManualColl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQ_DER_OPT_ManualColl.Location = New System.Drawing.Point(145, 62)
        Me.chkEQ_DER_OPT_ManualColl.Name = "chkEQ_DER_OPT_ManualColl"
        Me.chkEQ_DER_OPT_ManualColl.Size = New System.Drawing.Size(16, 16)
        Me.chkEQ_DER_OPT_ManualColl.SkipBackColorOverride = False
        Me.chkEQ_DER_OPT_ManualColl.SkipFontOverride = False
        Me.chkEQ_DER_OPT_ManualColl.SkipForeColorOverride = False
        Me.chkEQ_DER_OPT_ManualColl.TabIndex = 146
        Me.chkEQ_DER_OPT_ManualColl.UseVisualStyleBackColor = False
        '
        'chkEQ_DER_FUT_ManualColl
        '
        Me.chkEQ_DER_FUT_ManualColl.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQ_DER_FUT_ManualColl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQ_DER_FUT_ManualColl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQ_DER_FUT_ManualColl.Location = New System.Drawing.Point(145, 38)
        Me.chkEQ_DER_FUT_ManualColl.Name = "chkEQ_DER_FUT_ManualColl"
        Me.chkEQ_DER_FUT_ManualColl.Size = New System.Drawing.Size(16, 16)
        Me.chkEQ_DER_FUT_ManualColl.SkipBackColorOverride = False
        Me.chkEQ_DER_FUT_ManualColl.SkipFontOverride = False
        Me.chkEQ_DER_FUT_ManualColl.SkipForeColorOverride = False
        Me.chkEQ_DER_FUT_ManualColl.TabIndex = 144
        Me.chkEQ_DER_FUT_ManualColl.UseVisualStyleBackColor = False
        '
        'chkEQManualColl
        '
        Me.chkEQManualColl.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQManualColl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQManualColl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQManualColl.Location = New System.Drawing.Point(145, 16)
        Me.chkEQManualColl.Name = "chkEQManualColl"
        Me.chkEQManualColl.Size = New System.Drawing.Size(16, 16)
        Me.chkEQManualColl.SkipBackColorOverride = False
        Me.chkEQManualColl.SkipFontOverride = False
        Me.chkEQManualColl.SkipForeColorOverride = False
        Me.chkEQManualColl.TabIndex = 142
        Me.chkEQManualColl.UseVisualStyleBackColor = False
        '
        'chkOTHERS_SEG_Adhoc
        '
        Me.chkOTHERS_SEG_Adhoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkOTHERS_SEG_Adhoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOTHERS_SEG_Adhoc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkOTHERS_SEG_Adhoc.Location = New System.Drawing.Point(71, 198)
        Me.chkOTHERS_SEG_Adhoc.Name = "chkOTHERS_SEG_Adhoc"
        Me.chkOTHERS_SEG_Adhoc.Size = New System.Drawing.Size(16, 16)
        Me.chkOTHERS_SEG_Adhoc.SkipBackColorOverride = False
        Me.chkOTHERS_SEG_Adhoc.SkipFontOverride = False
        Me.chkOTHERS_SEG_Adhoc.SkipForeColorOverride = False
        Me.chkOTHERS_SEG_Adhoc.TabIndex = 137
        Me.chkOTHERS_SEG_Adhoc.UseVisualStyleBackColor = False
        '
        'chkOTHERS_SEG_DEPOSIT
        '
        Me.chkOTHERS_SEG_DEPOSIT.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkOTHERS_SEG_DEPOSIT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOTHERS_SEG_DEPOSIT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkOTHERS_SEG_DEPOSIT.Location = New System.Drawing.Point(14, 197)
        Me.chkOTHERS_SEG_DEPOSIT.Name = "chkOTHERS_SEG_DEPOSIT"
        Me.chkOTHERS_SEG_DEPOSIT.Size = New System.Drawing.Size(16, 16)
        Me.chkOTHERS_SEG_DEPOSIT.SkipBackColorOverride = False
        Me.chkOTHERS_SEG_DEPOSIT.SkipFontOverride = False
        Me.chkOTHERS_SEG_DEPOSIT.SkipForeColorOverride = False
        Me.chkOTHERS_SEG_DEPOSIT.TabIndex = 136
        Me.chkOTHERS_SEG_DEPOSIT.UseVisualStyleBackColor = False
        '
        'chkCOM_DER_OPT_Adhoc
        '
        Me.chkCOM_DER_OPT_Adhoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCOM_DER_OPT_Adhoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCOM_DER_OPT_Adhoc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCOM_DER_OPT_Adhoc.Location = New System.Drawing.Point(71, 170)
        Me.chkCOM_DER_OPT_Adhoc.Name = "chkCOM_DER_OPT_Adhoc"
        Me.chkCOM_DER_OPT_Adhoc.Size = New System.Drawing.Size(16, 16)
        Me.chkCOM_DER_OPT_Adhoc.SkipBackColorOverride = False
        Me.chkCOM_DER_OPT_Adhoc.SkipFontOverride = False
        Me.chkCOM_DER_OPT_Adhoc.SkipForeColorOverride = False
        Me.chkCOM_DER_OPT_Adhoc.TabIndex = 135
        Me.chkCOM_DER_OPT_Adhoc.UseVisualStyleBackColor = False
        '
        'chkCOM_DER_OPT_Deposit
        '
        Me.chkCOM_DER_OPT_Deposit.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCOM_DER_OPT_Deposit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCOM_DER_OPT_Deposit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCOM_DER_OPT_Deposit.Location = New System.Drawing.Point(14, 170)
        Me.chkCOM_DER_OPT_Deposit.Name = "chkCOM_DER_OPT_Deposit"
        Me.chkCOM_DER_OPT_Deposit.Size = New System.Drawing.Size(16, 16)
        Me.chkCOM_DER_OPT_Deposit.SkipBackColorOverride = False
        Me.chkCOM_DER_OPT_Deposit.SkipFontOverride = False
        Me.chkCOM_DER_OPT_Deposit.SkipForeColorOverride = False
        Me.chkCOM_DER_OPT_Deposit.TabIndex = 134
        Me.chkCOM_DER_OPT_Deposit.UseVisualStyleBackColor = False
        '
        'chkCOM_DER_FUT_Adhoc
        '
        Me.chkCOM_DER_FUT_Adhoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCOM_DER_FUT_Adhoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCOM_DER_FUT_Adhoc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCOM_DER_FUT_Adhoc.Location = New System.Drawing.Point(71, 144)
        Me.chkCOM_DER_FUT_Adhoc.Name = "chkCOM_DER_FUT_Adhoc"
        Me.chkCOM_DER_FUT_Adhoc.Size = New System.Drawing.Size(16, 16)
        Me.chkCOM_DER_FUT_Adhoc.SkipBackColorOverride = False
        Me.chkCOM_DER_FUT_Adhoc.SkipFontOverride = False
        Me.chkCOM_DER_FUT_Adhoc.SkipForeColorOverride = False
        Me.chkCOM_DER_FUT_Adhoc.TabIndex = 133
        Me.chkCOM_DER_FUT_Adhoc.UseVisualStyleBackColor = False
        '
        'chkCOM_DER_FUT_Deposit
        '
        Me.chkCOM_DER_FUT_Deposit.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCOM_DER_FUT_Deposit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCOM_DER_FUT_Deposit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCOM_DER_FUT_Deposit.Location = New System.Drawing.Point(14, 143)
        Me.chkCOM_DER_FUT_Deposit.Name = "chkCOM_DER_FUT_Deposit"
        Me.chkCOM_DER_FUT_Deposit.Size = New System.Drawing.Size(16, 16)
        Me.chkCOM_DER_FUT_Deposit.SkipBackColorOverride = False
        Me.chkCOM_DER_FUT_Deposit.SkipFontOverride = False
        Me.chkCOM_DER_FUT_Deposit.SkipForeColorOverride = False
        Me.chkCOM_DER_FUT_Deposit.TabIndex = 132
        Me.chkCOM_DER_FUT_Deposit.UseVisualStyleBackColor = False
        '
        'chkCUR_DER_OPT_Adhoc
        '
        Me.chkCUR_DER_OPT_Adhoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCUR_DER_OPT_Adhoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCUR_DER_OPT_Adhoc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCUR_DER_OPT_Adhoc.Location = New System.Drawing.Point(72, 116)
        Me.chkCUR_DER_OPT_Adhoc.Name = "chkCUR_DER_OPT_Adhoc"
        Me.chkCUR_DER_OPT_Adhoc.Size = New System.Drawing.Size(16, 16)
        Me.chkCUR_DER_OPT_Adhoc.SkipBackColorOverride = False
        Me.chkCUR_DER_OPT_Adhoc.SkipFontOverride = False
        Me.chkCUR_DER_OPT_Adhoc.SkipForeColorOverride = False
        Me.chkCUR_DER_OPT_Adhoc.TabIndex = 131
        Me.chkCUR_DER_OPT_Adhoc.UseVisualStyleBackColor = False
        '
        'chkCUR_DER_OPT_Deposit
        '
        Me.chkCUR_DER_OPT_Deposit.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCUR_DER_OPT_Deposit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCUR_DER_OPT_Deposit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCUR_DER_OPT_Deposit.Location = New System.Drawing.Point(15, 115)
        Me.chkCUR_DER_OPT_Deposit.Name = "chkCUR_DER_OPT_Deposit"
        Me.chkCUR_DER_OPT_Deposit.Size = New System.Drawing.Size(16, 16)
        Me.chkCUR_DER_OPT_Deposit.SkipBackColorOverride = False
        Me.chkCUR_DER_OPT_Deposit.SkipFontOverride = False
        Me.chkCUR_DER_OPT_Deposit.SkipForeColorOverride = False
        Me.chkCUR_DER_OPT_Deposit.TabIndex = 130
        Me.chkCUR_DER_OPT_Deposit.UseVisualStyleBackColor = False
        '
        'chkCUR_DER_FUT_Adhoc
        '
        Me.chkCUR_DER_FUT_Adhoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCUR_DER_FUT_Adhoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCUR_DER_FUT_Adhoc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCUR_DER_FUT_Adhoc.Location = New System.Drawing.Point(72, 88)
        Me.chkCUR_DER_FUT_Adhoc.Name = "chkCUR_DER_FUT_Adhoc"
        Me.chkCUR_DER_FUT_Adhoc.Size = New System.Drawing.Size(16, 16)
        Me.chkCUR_DER_FUT_Adhoc.SkipBackColorOverride = False
        Me.chkCUR_DER_FUT_Adhoc.SkipFontOverride = False
        Me.chkCUR_DER_FUT_Adhoc.SkipForeColorOverride = False
        Me.chkCUR_DER_FUT_Adhoc.TabIndex = 129
        Me.chkCUR_DER_FUT_Adhoc.UseVisualStyleBackColor = False
        '
        'chk_CUR_DER_FUT_Deposit
        '
        Me.chk_CUR_DER_FUT_Deposit.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chk_CUR_DER_FUT_Deposit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chk_CUR_DER_FUT_Deposit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chk_CUR_DER_FUT_Deposit.Location = New System.Drawing.Point(15, 88)
        Me.chk_CUR_DER_FUT_Deposit.Name = "chk_CUR_DER_FUT_Deposit"
        Me.chk_CUR_DER_FUT_Deposit.Size = New System.Drawing.Size(16, 16)
        Me.chk_CUR_DER_FUT_Deposit.SkipBackColorOverride = False
        Me.chk_CUR_DER_FUT_Deposit.SkipFontOverride = False
        Me.chk_CUR_DER_FUT_Deposit.SkipForeColorOverride = False
        Me.chk_CUR_DER_FUT_Deposit.TabIndex = 128
        Me.chk_CUR_DER_FUT_Deposit.UseVisualStyleBackColor = False
        '
        'chkEQ_DER_OPT_Adhoc
        '
        Me.chkEQ_DER_OPT_Adhoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQ_DER_OPT_Adhoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQ_DER_OPT_Adhoc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQ_DER_OPT_Adhoc.Location = New System.Drawing.Point(72, 63)
        Me.chkEQ_DER_OPT_Adhoc.Name = "chkEQ_DER_OPT_Adhoc"
        Me.chkEQ_DER_OPT_Adhoc.Size = New System.Drawing.Size(16, 16)
        Me.chkEQ_DER_OPT_Adhoc.SkipBackColorOverride = False
        Me.chkEQ_DER_OPT_Adhoc.SkipFontOverride = False
        Me.chkEQ_DER_OPT_Adhoc.SkipForeColorOverride = False
        Me.chkEQ_DER_OPT_Adhoc.TabIndex = 127
        Me.chkEQ_DER_OPT_Adhoc.UseVisualStyleBackColor = False
        '
        'chkEQ_DER_OPT_Deposit
        '
        Me.chkEQ_DER_OPT_Deposit.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQ_DER_OPT_Deposit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQ_DER_OPT_Deposit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQ_DER_OPT_Deposit.Location = New System.Drawing.Point(15, 63)
        Me.chkEQ_DER_OPT_Deposit.Name = "chkEQ_DER_OPT_Deposit"
        Me.chkEQ_DER_OPT_Deposit.Size = New System.Drawing.Size(16, 16)
        Me.chkEQ_DER_OPT_Deposit.SkipBackColorOverride = False
        Me.chkEQ_DER_OPT_Deposit.SkipFontOverride = False
        Me.chkEQ_DER_OPT_Deposit.SkipForeColorOverride = False
        Me.chkEQ_DER_OPT_Deposit.TabIndex = 126
        Me.chkEQ_DER_OPT_Deposit.UseVisualStyleBackColor = False
        '
        'chkEQ_DER_FUT_Adhoc
        '
        Me.chkEQ_DER_FUT_Adhoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQ_DER_FUT_Adhoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQ_DER_FUT_Adhoc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQ_DER_FUT_Adhoc.Location = New System.Drawing.Point(72, 39)
        Me.chkEQ_DER_FUT_Adhoc.Name = "chkEQ_DER_FUT_Adhoc"
        Me.chkEQ_DER_FUT_Adhoc.Size = New System.Drawing.Size(16, 16)
        Me.chkEQ_DER_FUT_Adhoc.SkipBackColorOverride = False
        Me.chkEQ_DER_FUT_Adhoc.SkipFontOverride = False
        Me.chkEQ_DER_FUT_Adhoc.SkipForeColorOverride = False
        Me.chkEQ_DER_FUT_Adhoc.TabIndex = 125
        Me.chkEQ_DER_FUT_Adhoc.UseVisualStyleBackColor = False
        '
        'chkEQ_DER_FUT_Deposit
        '
        Me.chkEQ_DER_FUT_Deposit.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQ_DER_FUT_Deposit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQ_DER_FUT_Deposit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQ_DER_FUT_Deposit.Location = New System.Drawing.Point(15, 39)
        Me.chkEQ_DER_FUT_Deposit.Name = "chkEQ_DER_FUT_Deposit"
        Me.chkEQ_DER_FUT_Deposit.Size = New System.Drawing.Size(16, 16)
        Me.chkEQ_DER_FUT_Deposit.SkipBackColorOverride = False
        Me.chkEQ_DER_FUT_Deposit.SkipFontOverride = False
        Me.chkEQ_DER_FUT_Deposit.SkipForeColorOverride = False
        Me.chkEQ_DER_FUT_Deposit.TabIndex = 124
        Me.chkEQ_DER_FUT_Deposit.UseVisualStyleBackColor = False
        '
        'chkEQAdhoc
        '
        Me.chkEQAdhoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQAdhoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQAdhoc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQAdhoc.Location = New System.Drawing.Point(72, 16)
        Me.chkEQAdhoc.Name = "chkEQAdhoc"
        Me.chkEQAdhoc.Size = New System.Drawing.Size(16, 16)
        Me.chkEQAdhoc.SkipBackColorOverride = False
        Me.chkEQAdhoc.SkipFontOverride = False
        Me.chkEQAdhoc.SkipForeColorOverride = False
        Me.chkEQAdhoc.TabIndex = 123
        Me.chkEQAdhoc.UseVisualStyleBackColor = False
        '
        'chkEQDeposit
        '
        Me.chkEQDeposit.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQDeposit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQDeposit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQDeposit.Location = New System.Drawing.Point(15, ROW_COUNT)
        Me.chkEQDeposit.Name = "chkEQDeposit"
        Me.chkEQDeposit.Size = New System.Drawing.Size(16, 16)
        Me.chkEQDeposit.SkipBackColorOverride = False
        Me.chkEQDeposit.SkipFontOverride = False
        Me.chkEQDeposit.SkipForeColorOverride = False
        Me.chkEQDeposit.TabIndex = 122
        Me.chkEQDeposit.UseVisualStyleBackColor = False
        '
        'CmpLabel7
        '
        Me.CmpLabel7.AutoSize = True
        Me.CmpLabel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel7.Location = New System.Drawing.Point(245, 9)
        Me.CmpLabel7.Name = "CmpLabel7"
        Me.CmpLabel7.Size = New System.Drawing.Size(38, 13)
        Me.CmpLabel7.SkipBackColorOverride = False
        Me.CmpLabel7.SkipFontOverride = False
        Me.CmpLabel7.SkipForeColorOverride = False
        Me.CmpLabel7.TabIndex = 142
        Me.CmpLabel7.Text = "Adhoc"
        '
        'CmpLabel6
        '
        Me.CmpLabel6.AutoSize = True
        Me.CmpLabel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel6.Location = New System.Drawing.Point(189, 9)
        Me.CmpLabel6.Name = "CmpLabel6"
        Me.CmpLabel6.Size = New System.Drawing.Size(43, 13)
        Me.CmpLabel6.SkipBackColorOverride = False
        Me.CmpLabel6.SkipFontOverride = False
        Me.CmpLabel6.SkipForeColorOverride = False
        Me.CmpLabel6.TabIndex = 141
        Me.CmpLabel6.Text = "Deposit"
        '
        'CmpLabel4
        '
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel4.Location = New System.Drawing.Point(8, 169)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(158, 13)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = False
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 138
        Me.CmpLabel4.Text = "Commodity Derivatives - Futures"
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel3.Location = New System.Drawing.Point(8, 223)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(38, 13)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 137
        Me.CmpLabel3.Text = "Others"
        '
        'CmpLabel9
        '
        Me.CmpLabel9.AutoSize = True
        Me.CmpLabel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel9.Location = New System.Drawing.Point(8, 142)
        Me.CmpLabel9.Name = "CmpLabel9"
        Me.CmpLabel9.Size = New System.Drawing.Size(150, 13)
        Me.CmpLabel9.SkipBackColorOverride = False
        Me.CmpLabel9.SkipFontOverride = False
        Me.CmpLabel9.SkipForeColorOverride = False
        Me.CmpLabel9.TabIndex = 136
        Me.CmpLabel9.Text = "Currency Derivatives - Options"
        '
        'lblRLTotalOrderValue
        '
        Me.lblRLTotalOrderValue.AutoSize = True
        Me.lblRLTotalOrderValue.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblRLTotalOrderValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLTotalOrderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLTotalOrderValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLTotalOrderValue.Location = New System.Drawing.Point(8, 114)
        Me.lblRLTotalOrderValue.Name = "lblRLTotalOrderValue"
        Me.lblRLTotalOrderValue.Size = New System.Drawing.Size(149, 13)
        Me.lblRLTotalOrderValue.SkipBackColorOverride = False
        Me.lblRLTotalOrderValue.SkipFontOverride = False
        Me.lblRLTotalOrderValue.SkipForeColorOverride = False
        Me.lblRLTotalOrderValue.TabIndex = 134
        Me.lblRLTotalOrderValue.Text = "Currency Derivatives - Futures"
        '
        'lblRLTotalNetQuantity
        '
        Me.lblRLTotalNetQuantity.AutoSize = True
        Me.lblRLTotalNetQuantity.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblRLTotalNetQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLTotalNetQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLTotalNetQuantity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLTotalNetQuantity.Location = New System.Drawing.Point(8, 196)
        Me.lblRLTotalNetQuantity.Name = "lblRLTotalNetQuantity"
        Me.lblRLTotalNetQuantity.Size = New System.Drawing.Size(159, 13)
        Me.lblRLTotalNetQuantity.SkipBackColorOverride = False
        Me.lblRLTotalNetQuantity.SkipFontOverride = False
        Me.lblRLTotalNetQuantity.SkipForeColorOverride = False
        Me.lblRLTotalNetQuantity.TabIndex = 132
        Me.lblRLTotalNetQuantity.Text = "Commodity Derivatives - Options"
        '
        'lblBuyOutstandingAmount
        '
        Me.lblBuyOutstandingAmount.AutoSize = True
        Me.lblBuyOutstandingAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblBuyOutstandingAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyOutstandingAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuyOutstandingAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBuyOutstandingAmount.Location = New System.Drawing.Point(8, 89)
        Me.lblBuyOutstandingAmount.Name = "lblBuyOutstandingAmount"
        Me.lblBuyOutstandingAmount.Size = New System.Drawing.Size(137, 13)
        Me.lblBuyOutstandingAmount.SkipBackColorOverride = False
        Me.lblBuyOutstandingAmount.SkipFontOverride = False
        Me.lblBuyOutstandingAmount.SkipForeColorOverride = False
        Me.lblBuyOutstandingAmount.TabIndex = 114
        Me.lblBuyOutstandingAmount.Text = "Equity Derivatives - Options"
        '
        'lblRLTotalBuyAmount
        '
        Me.lblRLTotalBuyAmount.AutoSize = True
        Me.lblRLTotalBuyAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblRLTotalBuyAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLTotalBuyAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLTotalBuyAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLTotalBuyAmount.Location = New System.Drawing.Point(8, 65)
        Me.lblRLTotalBuyAmount.Name = "lblRLTotalBuyAmount"
        Me.lblRLTotalBuyAmount.Size = New System.Drawing.Size(136, 13)
        Me.lblRLTotalBuyAmount.SkipBackColorOverride = False
        Me.lblRLTotalBuyAmount.SkipFontOverride = False
        Me.lblRLTotalBuyAmount.SkipForeColorOverride = False
        Me.lblRLTotalBuyAmount.TabIndex = 109
        Me.lblRLTotalBuyAmount.Text = "Equity Derivatives - Futures"
        '
        'chkUpfrontMargin
        '
        Me.chkUpfrontMargin.BackColor = System.Drawing.SystemColors.Control
        Me.chkUpfrontMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUpfrontMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUpfrontMargin.Location = New System.Drawing.Point(8, 387)
        Me.chkUpfrontMargin.Name = "chkUpfrontMargin"
        Me.chkUpfrontMargin.Size = New System.Drawing.Size(250, ROW_COUNT)
        Me.chkUpfrontMargin.SkipBackColorOverride = False
        Me.chkUpfrontMargin.SkipFontOverride = False
        Me.chkUpfrontMargin.SkipForeColorOverride = False
        Me.chkUpfrontMargin.TabIndex = 21
        Me.chkUpfrontMargin.Text = "Check Upfront Margin For DP sell"
        Me.chkUpfrontMargin.UseVisualStyleBackColor = False
        '
        'chkUpfrontMarginForPoolT1
        '
        Me.chkUpfrontMarginForPoolT1.AutoSize = True
        Me.chkUpfrontMarginForPoolT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkUpfrontMarginForPoolT1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUpfrontMarginForPoolT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkUpfrontMarginForPoolT1.Location = New System.Drawing.Point(8, 429)
        Me.chkUpfrontMarginForPoolT1.Name = "chkUpfrontMarginForPoolT1"
        Me.chkUpfrontMarginForPoolT1.Size = New System.Drawing.Size(208, ROW_COUNT)
        Me.chkUpfrontMarginForPoolT1.SkipBackColorOverride = False
        Me.chkUpfrontMarginForPoolT1.SkipFontOverride = False
        Me.chkUpfrontMarginForPoolT1.SkipForeColorOverride = False
        Me.chkUpfrontMarginForPoolT1.TabIndex = 19
        Me.chkUpfrontMarginForPoolT1.Text = "Check Upfront Margin For Pool/T1 sell"
        Me.chkUpfrontMarginForPoolT1.UseVisualStyleBackColor = False
        '
        'chkViewOnlyUser
        '
        Me.chkViewOnlyUser.AutoSize = True
        Me.chkViewOnlyUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkViewOnlyUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkViewOnlyUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkViewOnlyUser.Location = New System.Drawing.Point(8, 408)
        Me.chkViewOnlyUser.Name = "chkViewOnlyUser"
        Me.chkViewOnlyUser.Size = New System.Drawing.Size(98, ROW_COUNT)
        Me.chkViewOnlyUser.SkipBackColorOverride = False
        Me.chkViewOnlyUser.SkipFontOverride = False
        Me.chkViewOnlyUser.SkipForeColorOverride = False
        Me.chkViewOnlyUser.TabIndex = 19
        Me.chkViewOnlyUser.Text = "View Only User"
        Me.chkViewOnlyUser.UseVisualStyleBackColor = False
        '
        'chkDisplaySLBPosotion
        '
        Me.chkDisplaySLBPosotion.BackColor = System.Drawing.SystemColors.Control
        Me.chkDisplaySLBPosotion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDisplaySLBPosotion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDisplaySLBPosotion.Location = New System.Drawing.Point(8, 366)
        Me.chkDisplaySLBPosotion.Name = "chkDisplaySLBPosotion"
        Me.chkDisplaySLBPosotion.Size = New System.Drawing.Size(224, ROW_COUNT)
        Me.chkDisplaySLBPosotion.SkipBackColorOverride = False
        Me.chkDisplaySLBPosotion.SkipFontOverride = False
        Me.chkDisplaySLBPosotion.SkipForeColorOverride = False
        Me.chkDisplaySLBPosotion.TabIndex = 20
        Me.chkDisplaySLBPosotion.Text = "Display SLB PRO/OWN Position"
        Me.chkDisplaySLBPosotion.UseVisualStyleBackColor = False
        Me.chkDisplaySLBPosotion.ForeColor = System.Drawing.Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
        '
        'chkAllowExchangeAlert
        '
        Me.chkAllowExchangeAlert.BackColor = System.Drawing.SystemColors.Control
        Me.chkAllowExchangeAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAllowExchangeAlert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAllowExchangeAlert.Location = New System.Drawing.Point(8, 345)
        Me.chkAllowExchangeAlert.Name = "chkAllowExchangeAlert"
        Me.chkAllowExchangeAlert.Size = New System.Drawing.Size(224, ROW_COUNT)
        Me.chkAllowExchangeAlert.SkipBackColorOverride = False
        Me.chkAllowExchangeAlert.SkipFontOverride = False
        Me.chkAllowExchangeAlert.SkipForeColorOverride = False
        Me.chkAllowExchangeAlert.TabIndex = 19
        Me.chkAllowExchangeAlert.Text = "Allow Exchange Alert Message"
        Me.chkAllowExchangeAlert.UseVisualStyleBackColor = False
        '
        'chkDontCheckDPForUser
        '
        Me.chkDontCheckDPForUser.BackColor = System.Drawing.SystemColors.Control
        Me.chkDontCheckDPForUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDontCheckDPForUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDontCheckDPForUser.Location = New System.Drawing.Point(8, 324)
        Me.chkDontCheckDPForUser.Name = "chkDontCheckDPForUser"
        Me.chkDontCheckDPForUser.Size = New System.Drawing.Size(184, ROW_COUNT)
        Me.chkDontCheckDPForUser.SkipBackColorOverride = False
        Me.chkDontCheckDPForUser.SkipFontOverride = False
        Me.chkDontCheckDPForUser.SkipForeColorOverride = False
        Me.chkDontCheckDPForUser.TabIndex = 18
        Me.chkDontCheckDPForUser.Text = "Dont Check DP For User"
        Me.chkDontCheckDPForUser.UseVisualStyleBackColor = False
        '
        'chkChangeTransactionalPassword
        '
        Me.chkChangeTransactionalPassword.BackColor = System.Drawing.SystemColors.Control
        Me.chkChangeTransactionalPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkChangeTransactionalPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkChangeTransactionalPassword.Location = New System.Drawing.Point(321, 257)
        Me.chkChangeTransactionalPassword.Name = "chkChangeTransactionalPassword"
        Me.chkChangeTransactionalPassword.Size = New System.Drawing.Size(224, 20)
        Me.chkChangeTransactionalPassword.SkipBackColorOverride = False
        Me.chkChangeTransactionalPassword.SkipFontOverride = False
        Me.chkChangeTransactionalPassword.SkipForeColorOverride = False
        Me.chkChangeTransactionalPassword.TabIndex = 1
        Me.chkChangeTransactionalPassword.Text = "Force Transaction Password Change"
        Me.chkChangeTransactionalPassword.UseVisualStyleBackColor = False
        Me.chkChangeTransactionalPassword.Visible = False
        '
        'chkSeperateDepost
        '
        Me.chkSeperateDepost.BackColor = System.Drawing.SystemColors.Control
        Me.chkSeperateDepost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSeperateDepost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSeperateDepost.Location = New System.Drawing.Point(321, 321)
        Me.chkSeperateDepost.Name = "chkSeperateDepost"
        Me.chkSeperateDepost.Size = New System.Drawing.Size(200, 20)
        Me.chkSeperateDepost.SkipBackColorOverride = False
        Me.chkSeperateDepost.SkipFontOverride = False
        Me.chkSeperateDepost.SkipForeColorOverride = False
        Me.chkSeperateDepost.TabIndex = 5
        Me.chkSeperateDepost.Text = "Does not have Seperate Deposit"
        Me.chkSeperateDepost.UseVisualStyleBackColor = False
        Me.chkSeperateDepost.Visible = False
        '
        'chkCheckGroupMargin
        '
        Me.chkCheckGroupMargin.BackColor = System.Drawing.SystemColors.Control
        Me.chkCheckGroupMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCheckGroupMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCheckGroupMargin.Location = New System.Drawing.Point(258, 10)
        Me.chkCheckGroupMargin.Name = "chkCheckGroupMargin"
        Me.chkCheckGroupMargin.Size = New System.Drawing.Size(136, ROW_COUNT)
        Me.chkCheckGroupMargin.SkipBackColorOverride = False
        Me.chkCheckGroupMargin.SkipFontOverride = False
        Me.chkCheckGroupMargin.SkipForeColorOverride = False
        Me.chkCheckGroupMargin.TabIndex = 15
        Me.chkCheckGroupMargin.Text = "Check Group Margin"
        Me.chkCheckGroupMargin.UseVisualStyleBackColor = False
        '
        'chkOrderApproval
        '
        Me.chkOrderApproval.BackColor = System.Drawing.SystemColors.Control
        Me.chkOrderApproval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOrderApproval.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOrderApproval.Location = New System.Drawing.Point(321, 289)
        Me.chkOrderApproval.Name = "chkOrderApproval"
        Me.chkOrderApproval.Size = New System.Drawing.Size(160, 20)
        Me.chkOrderApproval.SkipBackColorOverride = False
        Me.chkOrderApproval.SkipFontOverride = False
        Me.chkOrderApproval.SkipForeColorOverride = False
        Me.chkOrderApproval.TabIndex = 3
        Me.chkOrderApproval.Text = "Orders must be approved"
        Me.chkOrderApproval.UseVisualStyleBackColor = False
        Me.chkOrderApproval.Visible = False
        '
        'grpder
        '
        Me.grpder.BackColor = System.Drawing.SystemColors.Control
        Me.grpder.Controls.Add(Me.rdoUserMarginDer)
        Me.grpder.Controls.Add(Me.chkUseSpanMargin)
        Me.grpder.Controls.Add(Me.chkUseSpanExposure)
        Me.grpder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpder.Location = New System.Drawing.Point(462, 33)
        Me.grpder.Name = "grpder"
        Me.grpder.Size = New System.Drawing.Size(186, 77)
        Me.grpder.SkipBackColorOverride = False
        Me.grpder.SkipFontOverride = False
        Me.grpder.SkipForeColorOverride = False
        Me.grpder.TabIndex = ROW_COUNT
        Me.grpder.TabStop = False
        Me.grpder.Text = "Der/Comm/Curr"
        '
        'rdoUserMarginDer
        '
        Me.rdoUserMarginDer.BackColor = System.Drawing.SystemColors.Control
        Me.rdoUserMarginDer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rdoUserMarginDer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoUserMarginDer.Location = New System.Drawing.Point(6, 14)
        Me.rdoUserMarginDer.Name = "rdoUserMarginDer"
        Me.rdoUserMarginDer.Size = New System.Drawing.Size(137, 18)
        Me.rdoUserMarginDer.SkipBackColorOverride = False
        Me.rdoUserMarginDer.SkipFontOverride = False
        Me.rdoUserMarginDer.SkipForeColorOverride = False
        Me.rdoUserMarginDer.TabIndex = 0
        Me.rdoUserMarginDer.Text = "User Margin"
        Me.rdoUserMarginDer.UseVisualStyleBackColor = False
        '
        'chkUseSpanMargin
        '
        Me.chkUseSpanMargin.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseSpanMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUseSpanMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseSpanMargin.Location = New System.Drawing.Point(6, 34)
        Me.chkUseSpanMargin.Name = "chkUseSpanMargin"
        Me.chkUseSpanMargin.Size = New System.Drawing.Size(150, ROW_COUNT)
        Me.chkUseSpanMargin.SkipBackColorOverride = False
        Me.chkUseSpanMargin.SkipFontOverride = False
        Me.chkUseSpanMargin.SkipForeColorOverride = False
        Me.chkUseSpanMargin.TabIndex = 1
        Me.chkUseSpanMargin.Text = "Use Span Margin"
        Me.chkUseSpanMargin.UseVisualStyleBackColor = False
        '
        'chkUseSpanExposure
        '
        Me.chkUseSpanExposure.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseSpanExposure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUseSpanExposure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseSpanExposure.Location = New System.Drawing.Point(6, 54)
        Me.chkUseSpanExposure.Name = "chkUseSpanExposure"
        Me.chkUseSpanExposure.Size = New System.Drawing.Size(150, ROW_COUNT)
        Me.chkUseSpanExposure.SkipBackColorOverride = False
        Me.chkUseSpanExposure.SkipFontOverride = False
    End Sub

End Class
