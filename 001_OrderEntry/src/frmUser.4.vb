Partial Public Class frmUser
    Inherits GUI.cmpForm

#Region "Component Designers Code"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'chkEQD_Opt_Manual_Del
        '
        Me.chkEQD_Opt_Manual_Del.Location = New System.Drawing.Point(145, 62)
        Me.chkEQD_Opt_Manual_Del.Name = "chkEQD_Opt_Manual_Del"
        Me.chkEQD_Opt_Manual_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkEQD_Opt_Manual_Del.SkipBackColorOverride = False
        Me.chkEQD_Opt_Manual_Del.SkipFontOverride = False
        Me.chkEQD_Opt_Manual_Del.SkipForeColorOverride = False
        Me.chkEQD_Opt_Manual_Del.TabIndex = 146
        Me.chkEQD_Opt_Manual_Del.UseVisualStyleBackColor = False
        '
        'chkEQD_Fut_ManualColl_Del
        '
        Me.chkEQD_Fut_ManualColl_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQD_Fut_ManualColl_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQD_Fut_ManualColl_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQD_Fut_ManualColl_Del.Location = New System.Drawing.Point(145, 38)
        Me.chkEQD_Fut_ManualColl_Del.Name = "chkEQD_Fut_ManualColl_Del"
        Me.chkEQD_Fut_ManualColl_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkEQD_Fut_ManualColl_Del.SkipBackColorOverride = False
        Me.chkEQD_Fut_ManualColl_Del.SkipFontOverride = False
        Me.chkEQD_Fut_ManualColl_Del.SkipForeColorOverride = False
        Me.chkEQD_Fut_ManualColl_Del.TabIndex = 144
        Me.chkEQD_Fut_ManualColl_Del.UseVisualStyleBackColor = False
        '
        'chkEQManualColl_Del
        '
        Me.chkEQManualColl_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQManualColl_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQManualColl_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQManualColl_Del.Location = New System.Drawing.Point(145, 16)
        Me.chkEQManualColl_Del.Name = "chkEQManualColl_Del"
        Me.chkEQManualColl_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkEQManualColl_Del.SkipBackColorOverride = False
        Me.chkEQManualColl_Del.SkipFontOverride = False
        Me.chkEQManualColl_Del.SkipForeColorOverride = False
        Me.chkEQManualColl_Del.TabIndex = 142
        Me.chkEQManualColl_Del.UseVisualStyleBackColor = False
        '
        'chkOthers_Adhoc_Del
        '
        Me.chkOthers_Adhoc_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkOthers_Adhoc_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOthers_Adhoc_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkOthers_Adhoc_Del.Location = New System.Drawing.Point(71, 198)
        Me.chkOthers_Adhoc_Del.Name = "chkOthers_Adhoc_Del"
        Me.chkOthers_Adhoc_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkOthers_Adhoc_Del.SkipBackColorOverride = False
        Me.chkOthers_Adhoc_Del.SkipFontOverride = False
        Me.chkOthers_Adhoc_Del.SkipForeColorOverride = False
        Me.chkOthers_Adhoc_Del.TabIndex = 137
        Me.chkOthers_Adhoc_Del.UseVisualStyleBackColor = False
        '
        'chkOthers_Deposit_Del
        '
        Me.chkOthers_Deposit_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkOthers_Deposit_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOthers_Deposit_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkOthers_Deposit_Del.Location = New System.Drawing.Point(14, 197)
        Me.chkOthers_Deposit_Del.Name = "chkOthers_Deposit_Del"
        Me.chkOthers_Deposit_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkOthers_Deposit_Del.SkipBackColorOverride = False
        Me.chkOthers_Deposit_Del.SkipFontOverride = False
        Me.chkOthers_Deposit_Del.SkipForeColorOverride = False
        Me.chkOthers_Deposit_Del.TabIndex = 136
        Me.chkOthers_Deposit_Del.UseVisualStyleBackColor = False
        '
        'chkCommD_Opt_Adhoc_Del
        '
        Me.chkCommD_Opt_Adhoc_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCommD_Opt_Adhoc_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCommD_Opt_Adhoc_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCommD_Opt_Adhoc_Del.Location = New System.Drawing.Point(71, 170)
        Me.chkCommD_Opt_Adhoc_Del.Name = "chkCommD_Opt_Adhoc_Del"
        Me.chkCommD_Opt_Adhoc_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCommD_Opt_Adhoc_Del.SkipBackColorOverride = False
        Me.chkCommD_Opt_Adhoc_Del.SkipFontOverride = False
        Me.chkCommD_Opt_Adhoc_Del.SkipForeColorOverride = False
        Me.chkCommD_Opt_Adhoc_Del.TabIndex = 135
        Me.chkCommD_Opt_Adhoc_Del.UseVisualStyleBackColor = False
        '
        'chkCommD_Opt_Deposit_Del
        '
        Me.chkCommD_Opt_Deposit_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCommD_Opt_Deposit_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCommD_Opt_Deposit_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCommD_Opt_Deposit_Del.Location = New System.Drawing.Point(14, 170)
        Me.chkCommD_Opt_Deposit_Del.Name = "chkCommD_Opt_Deposit_Del"
        Me.chkCommD_Opt_Deposit_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCommD_Opt_Deposit_Del.SkipBackColorOverride = False
        Me.chkCommD_Opt_Deposit_Del.SkipFontOverride = False
        Me.chkCommD_Opt_Deposit_Del.SkipForeColorOverride = False
        Me.chkCommD_Opt_Deposit_Del.TabIndex = 134
        Me.chkCommD_Opt_Deposit_Del.UseVisualStyleBackColor = False
        '
        'chkCommD_Fut_Adhoc_Del
        '
        Me.chkCommD_Fut_Adhoc_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCommD_Fut_Adhoc_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCommD_Fut_Adhoc_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCommD_Fut_Adhoc_Del.Location = New System.Drawing.Point(71, 144)
        Me.chkCommD_Fut_Adhoc_Del.Name = "chkCommD_Fut_Adhoc_Del"
        Me.chkCommD_Fut_Adhoc_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCommD_Fut_Adhoc_Del.SkipBackColorOverride = False
        Me.chkCommD_Fut_Adhoc_Del.SkipFontOverride = False
        Me.chkCommD_Fut_Adhoc_Del.SkipForeColorOverride = False
        Me.chkCommD_Fut_Adhoc_Del.TabIndex = 133
        Me.chkCommD_Fut_Adhoc_Del.UseVisualStyleBackColor = False
        '
        'chkCommD_Fut_Deposit_Del
        '
        Me.chkCommD_Fut_Deposit_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCommD_Fut_Deposit_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCommD_Fut_Deposit_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCommD_Fut_Deposit_Del.Location = New System.Drawing.Point(14, 143)
        Me.chkCommD_Fut_Deposit_Del.Name = "chkCommD_Fut_Deposit_Del"
        Me.chkCommD_Fut_Deposit_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCommD_Fut_Deposit_Del.SkipBackColorOverride = False
        Me.chkCommD_Fut_Deposit_Del.SkipFontOverride = False
        Me.chkCommD_Fut_Deposit_Del.SkipForeColorOverride = False
        Me.chkCommD_Fut_Deposit_Del.TabIndex = 132
        Me.chkCommD_Fut_Deposit_Del.UseVisualStyleBackColor = False
        '
        'chkCurrD_Opt_Adhoc_Del
        '
        Me.chkCurrD_Opt_Adhoc_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCurrD_Opt_Adhoc_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCurrD_Opt_Adhoc_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCurrD_Opt_Adhoc_Del.Location = New System.Drawing.Point(72, 116)
        Me.chkCurrD_Opt_Adhoc_Del.Name = "chkCurrD_Opt_Adhoc_Del"
        Me.chkCurrD_Opt_Adhoc_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCurrD_Opt_Adhoc_Del.SkipBackColorOverride = False
        Me.chkCurrD_Opt_Adhoc_Del.SkipFontOverride = False
        Me.chkCurrD_Opt_Adhoc_Del.SkipForeColorOverride = False
        Me.chkCurrD_Opt_Adhoc_Del.TabIndex = 131
        Me.chkCurrD_Opt_Adhoc_Del.UseVisualStyleBackColor = False
        '
        'chkCurrD_Opt_Deposit_Del
        '
        Me.chkCurrD_Opt_Deposit_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCurrD_Opt_Deposit_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCurrD_Opt_Deposit_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCurrD_Opt_Deposit_Del.Location = New System.Drawing.Point(15, 115)
        Me.chkCurrD_Opt_Deposit_Del.Name = "chkCurrD_Opt_Deposit_Del"
        Me.chkCurrD_Opt_Deposit_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCurrD_Opt_Deposit_Del.SkipBackColorOverride = False
        Me.chkCurrD_Opt_Deposit_Del.SkipFontOverride = False
        Me.chkCurrD_Opt_Deposit_Del.SkipForeColorOverride = False
        Me.chkCurrD_Opt_Deposit_Del.TabIndex = 130
        Me.chkCurrD_Opt_Deposit_Del.UseVisualStyleBackColor = False
        '
        'chkCurrD_Fut_Adhoc_Del
        '
        Me.chkCurrD_Fut_Adhoc_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCurrD_Fut_Adhoc_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCurrD_Fut_Adhoc_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCurrD_Fut_Adhoc_Del.Location = New System.Drawing.Point(72, 88)
        Me.chkCurrD_Fut_Adhoc_Del.Name = "chkCurrD_Fut_Adhoc_Del"
        Me.chkCurrD_Fut_Adhoc_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCurrD_Fut_Adhoc_Del.SkipBackColorOverride = False
        Me.chkCurrD_Fut_Adhoc_Del.SkipFontOverride = False
        Me.chkCurrD_Fut_Adhoc_Del.SkipForeColorOverride = False
        Me.chkCurrD_Fut_Adhoc_Del.TabIndex = 129
        Me.chkCurrD_Fut_Adhoc_Del.UseVisualStyleBackColor = False
        '
        'chkCurrD_Fut_Deposit_Del
        '
        Me.chkCurrD_Fut_Deposit_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCurrD_Fut_Deposit_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCurrD_Fut_Deposit_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCurrD_Fut_Deposit_Del.Location = New System.Drawing.Point(15, 88)
        Me.chkCurrD_Fut_Deposit_Del.Name = "chkCurrD_Fut_Deposit_Del"
        Me.chkCurrD_Fut_Deposit_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCurrD_Fut_Deposit_Del.SkipBackColorOverride = False
        Me.chkCurrD_Fut_Deposit_Del.SkipFontOverride = False
        Me.chkCurrD_Fut_Deposit_Del.SkipForeColorOverride = False
        Me.chkCurrD_Fut_Deposit_Del.TabIndex = 128
        Me.chkCurrD_Fut_Deposit_Del.UseVisualStyleBackColor = False
        '
        'chkEQD_Opt_Adhoc_Del
        '
        Me.chkEQD_Opt_Adhoc_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQD_Opt_Adhoc_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQD_Opt_Adhoc_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQD_Opt_Adhoc_Del.Location = New System.Drawing.Point(72, 63)
        Me.chkEQD_Opt_Adhoc_Del.Name = "chkEQD_Opt_Adhoc_Del"
        Me.chkEQD_Opt_Adhoc_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkEQD_Opt_Adhoc_Del.SkipBackColorOverride = False
        Me.chkEQD_Opt_Adhoc_Del.SkipFontOverride = False
        Me.chkEQD_Opt_Adhoc_Del.SkipForeColorOverride = False
        Me.chkEQD_Opt_Adhoc_Del.TabIndex = 127
        Me.chkEQD_Opt_Adhoc_Del.UseVisualStyleBackColor = False
        '
        'chkEQD_Opt_Deposit_Del
        '
        Me.chkEQD_Opt_Deposit_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQD_Opt_Deposit_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQD_Opt_Deposit_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQD_Opt_Deposit_Del.Location = New System.Drawing.Point(15, 63)
        Me.chkEQD_Opt_Deposit_Del.Name = "chkEQD_Opt_Deposit_Del"
        Me.chkEQD_Opt_Deposit_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkEQD_Opt_Deposit_Del.SkipBackColorOverride = False
        Me.chkEQD_Opt_Deposit_Del.SkipFontOverride = False
        Me.chkEQD_Opt_Deposit_Del.SkipForeColorOverride = False
        Me.chkEQD_Opt_Deposit_Del.TabIndex = 126
        Me.chkEQD_Opt_Deposit_Del.UseVisualStyleBackColor = False
        '
        'chkEQD_Fut_Adhoc_Del
        '
        Me.chkEQD_Fut_Adhoc_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQD_Fut_Adhoc_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQD_Fut_Adhoc_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQD_Fut_Adhoc_Del.Location = New System.Drawing.Point(72, 39)
        Me.chkEQD_Fut_Adhoc_Del.Name = "chkEQD_Fut_Adhoc_Del"
        Me.chkEQD_Fut_Adhoc_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkEQD_Fut_Adhoc_Del.SkipBackColorOverride = False
        Me.chkEQD_Fut_Adhoc_Del.SkipFontOverride = False
        Me.chkEQD_Fut_Adhoc_Del.SkipForeColorOverride = False
        Me.chkEQD_Fut_Adhoc_Del.TabIndex = 125
        Me.chkEQD_Fut_Adhoc_Del.UseVisualStyleBackColor = False
        '
        'chkEQD_Fut_Deposit_Del
        '
        Me.chkEQD_Fut_Deposit_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQD_Fut_Deposit_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQD_Fut_Deposit_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQD_Fut_Deposit_Del.Location = New System.Drawing.Point(15, 39)
        Me.chkEQD_Fut_Deposit_Del.Name = "chkEQD_Fut_Deposit_Del"
        Me.chkEQD_Fut_Deposit_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkEQD_Fut_Deposit_Del.SkipBackColorOverride = False
        Me.chkEQD_Fut_Deposit_Del.SkipFontOverride = False
        Me.chkEQD_Fut_Deposit_Del.SkipForeColorOverride = False
        Me.chkEQD_Fut_Deposit_Del.TabIndex = 124
        Me.chkEQD_Fut_Deposit_Del.UseVisualStyleBackColor = False
        '
        'chkEQAdhoc_Del
        '
        Me.chkEQAdhoc_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQAdhoc_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQAdhoc_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQAdhoc_Del.Location = New System.Drawing.Point(72, 16)
        Me.chkEQAdhoc_Del.Name = "chkEQAdhoc_Del"
        Me.chkEQAdhoc_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkEQAdhoc_Del.SkipBackColorOverride = False
        Me.chkEQAdhoc_Del.SkipFontOverride = False
        Me.chkEQAdhoc_Del.SkipForeColorOverride = False
        Me.chkEQAdhoc_Del.TabIndex = 123
        Me.chkEQAdhoc_Del.UseVisualStyleBackColor = False
        '
        'chkEQDeposit_Del
        '
        Me.chkEQDeposit_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQDeposit_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQDeposit_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQDeposit_Del.Location = New System.Drawing.Point(15, ROW_COUNT)
        Me.chkEQDeposit_Del.Name = "chkEQDeposit_Del"
        Me.chkEQDeposit_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkEQDeposit_Del.SkipBackColorOverride = False
        Me.chkEQDeposit_Del.SkipFontOverride = False
        Me.chkEQDeposit_Del.SkipForeColorOverride = False
        Me.chkEQDeposit_Del.TabIndex = 122
        Me.chkEQDeposit_Del.UseVisualStyleBackColor = False
        '
        'CmpLabel15
        '
        Me.CmpLabel15.AutoSize = True
        Me.CmpLabel15.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel15.Location = New System.Drawing.Point(245, 9)
        Me.CmpLabel15.Name = "CmpLabel15"
        Me.CmpLabel15.Size = New System.Drawing.Size(38, 13)
        Me.CmpLabel15.SkipBackColorOverride = False
        Me.CmpLabel15.SkipFontOverride = False
        Me.CmpLabel15.SkipForeColorOverride = False
        Me.CmpLabel15.TabIndex = 142
        Me.CmpLabel15.Text = "Adhoc"
        '
        'CmpLabel16
        '
        Me.CmpLabel16.AutoSize = True
        Me.CmpLabel16.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel16.Location = New System.Drawing.Point(189, 9)
        Me.CmpLabel16.Name = "CmpLabel16"
        Me.CmpLabel16.Size = New System.Drawing.Size(43, 13)
        Me.CmpLabel16.SkipBackColorOverride = False
        Me.CmpLabel16.SkipFontOverride = False
        Me.CmpLabel16.SkipForeColorOverride = False
        Me.CmpLabel16.TabIndex = 141
        Me.CmpLabel16.Text = "Deposit"
        '
        'CmpLabel17
        '
        Me.CmpLabel17.AutoSize = True
        Me.CmpLabel17.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel17.Location = New System.Drawing.Point(8, 169)
        Me.CmpLabel17.Name = "CmpLabel17"
        Me.CmpLabel17.Size = New System.Drawing.Size(158, 13)
        Me.CmpLabel17.SkipBackColorOverride = False
        Me.CmpLabel17.SkipFontOverride = False
        Me.CmpLabel17.SkipForeColorOverride = False
        Me.CmpLabel17.TabIndex = 138
        Me.CmpLabel17.Text = "Commodity Derivatives - Futures"
        '
        'CmpLabel18
        '
        Me.CmpLabel18.AutoSize = True
        Me.CmpLabel18.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel18.Location = New System.Drawing.Point(8, 223)
        Me.CmpLabel18.Name = "CmpLabel18"
        Me.CmpLabel18.Size = New System.Drawing.Size(38, 13)
        Me.CmpLabel18.SkipBackColorOverride = False
        Me.CmpLabel18.SkipFontOverride = False
        Me.CmpLabel18.SkipForeColorOverride = False
        Me.CmpLabel18.TabIndex = 137
        Me.CmpLabel18.Text = "Others"
        '
        'CmpLabel19
        '
        Me.CmpLabel19.AutoSize = True
        Me.CmpLabel19.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel19.Location = New System.Drawing.Point(8, 142)
        Me.CmpLabel19.Name = "CmpLabel19"
        Me.CmpLabel19.Size = New System.Drawing.Size(150, 13)
        Me.CmpLabel19.SkipBackColorOverride = False
        Me.CmpLabel19.SkipFontOverride = False
        Me.CmpLabel19.SkipForeColorOverride = False
        Me.CmpLabel19.TabIndex = 136
        Me.CmpLabel19.Text = "Currency Derivatives - Options"
        '
        'CmpLabel20
        '
        Me.CmpLabel20.AutoSize = True
        Me.CmpLabel20.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel20.Location = New System.Drawing.Point(8, 114)
        Me.CmpLabel20.Name = "CmpLabel20"
        Me.CmpLabel20.Size = New System.Drawing.Size(149, 13)
        Me.CmpLabel20.SkipBackColorOverride = False
        Me.CmpLabel20.SkipFontOverride = False
        Me.CmpLabel20.SkipForeColorOverride = False
        Me.CmpLabel20.TabIndex = 134
        Me.CmpLabel20.Text = "Currency Derivatives - Futures"
        '
        'CmpLabel21
        '
        Me.CmpLabel21.AutoSize = True
        Me.CmpLabel21.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel21.Location = New System.Drawing.Point(8, 196)
        Me.CmpLabel21.Name = "CmpLabel21"
        Me.CmpLabel21.Size = New System.Drawing.Size(159, 13)
        Me.CmpLabel21.SkipBackColorOverride = False
        Me.CmpLabel21.SkipFontOverride = False
        Me.CmpLabel21.SkipForeColorOverride = False
        Me.CmpLabel21.TabIndex = 132
        Me.CmpLabel21.Text = "Commodity Derivatives - Options"
        '
        'CmpLabel22
        '
        Me.CmpLabel22.AutoSize = True
        Me.CmpLabel22.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel22.Location = New System.Drawing.Point(8, 89)
        Me.CmpLabel22.Name = "CmpLabel22"
        Me.CmpLabel22.Size = New System.Drawing.Size(137, 13)
        Me.CmpLabel22.SkipBackColorOverride = False
        Me.CmpLabel22.SkipFontOverride = False
        Me.CmpLabel22.SkipForeColorOverride = False
        Me.CmpLabel22.TabIndex = 114
        Me.CmpLabel22.Text = "Equity Derivatives - Options"
        '
        'CmpLabel23
        '
        Me.CmpLabel23.AutoSize = True
        Me.CmpLabel23.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel23.Location = New System.Drawing.Point(8, 65)
        Me.CmpLabel23.Name = "CmpLabel23"
        Me.CmpLabel23.Size = New System.Drawing.Size(136, 13)
        Me.CmpLabel23.SkipBackColorOverride = False
        Me.CmpLabel23.SkipFontOverride = False
        Me.CmpLabel23.SkipForeColorOverride = False
        Me.CmpLabel23.TabIndex = 109
        Me.CmpLabel23.Text = "Equity Derivatives - Futures"
        '
        'cboProduct
        '
        Me.cboProduct.BackColor = System.Drawing.Color.White
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboProduct.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboProduct.IS_ReadOnly = False
        Me.cboProduct.Location = New System.Drawing.Point(64, 23)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(161, 21)
        Me.cboProduct.TabIndex = 132
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSegment.Location = New System.Drawing.Point(21, 26)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(44, 13)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 131
        Me.lblSegment.Text = "Product"
        '
        'pnlDepositPreferences
        '
        Me.pnlDepositPreferences.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.pnlDepositPreferences.Controls.Add(Me.CmpLabel5)
        Me.pnlDepositPreferences.Controls.Add(Me.CmpLabel10)
        Me.pnlDepositPreferences.Controls.Add(Me.CmpLabel2)
        Me.pnlDepositPreferences.Controls.Add(Me.CmpLabel8)
        Me.pnlDepositPreferences.Controls.Add(Me.grpMultipleDepFlags)
        Me.pnlDepositPreferences.Controls.Add(Me.CmpLabel7)
        Me.pnlDepositPreferences.Controls.Add(Me.CmpLabel6)
        Me.pnlDepositPreferences.Controls.Add(Me.CmpLabel4)
        Me.pnlDepositPreferences.Controls.Add(Me.CmpLabel3)
        Me.pnlDepositPreferences.Controls.Add(Me.CmpLabel9)
        Me.pnlDepositPreferences.Controls.Add(Me.lblRLTotalOrderValue)
        Me.pnlDepositPreferences.Controls.Add(Me.lblRLTotalNetQuantity)
        Me.pnlDepositPreferences.Controls.Add(Me.lblBuyOutstandingAmount)
        Me.pnlDepositPreferences.Controls.Add(Me.lblRLTotalBuyAmount)
        Me.pnlDepositPreferences.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlDepositPreferences.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlDepositPreferences.Location = New System.Drawing.Point(ROW_COUNT, 51)
        Me.pnlDepositPreferences.Name = "pnlDepositPreferences"
        Me.pnlDepositPreferences.Size = New System.Drawing.Size(571, 249)
        Me.pnlDepositPreferences.SkipBackColorOverride = False
        Me.pnlDepositPreferences.SkipForeColorOverride = False
        Me.pnlDepositPreferences.TabIndex = 130
        Me.pnlDepositPreferences.Visible = False
        '
        'CmpLabel5
        '
        Me.CmpLabel5.AutoSize = True
        Me.CmpLabel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel5.Location = New System.Drawing.Point(8, 42)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(36, 13)
        Me.CmpLabel5.SkipBackColorOverride = False
        Me.CmpLabel5.SkipFontOverride = False
        Me.CmpLabel5.SkipForeColorOverride = False
        Me.CmpLabel5.TabIndex = 147
        Me.CmpLabel5.Text = "Equity"
        '
        'CmpLabel10
        '
        Me.CmpLabel10.AutoSize = True
        Me.CmpLabel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel10.Location = New System.Drawing.Point(395, 9)
        Me.CmpLabel10.Name = "CmpLabel10"
        Me.CmpLabel10.Size = New System.Drawing.Size(77, 13)
        Me.CmpLabel10.SkipBackColorOverride = False
        Me.CmpLabel10.SkipFontOverride = False
        Me.CmpLabel10.SkipForeColorOverride = False
        Me.CmpLabel10.TabIndex = 146
        Me.CmpLabel10.Text = "Other Deposits"
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel2.Location = New System.Drawing.Point(478, 9)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(70, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 145
        Me.CmpLabel2.Text = "CreditForSale"
        '
        'CmpLabel8
        '
        Me.CmpLabel8.AutoSize = True
        Me.CmpLabel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel8.Location = New System.Drawing.Point(298, 9)
        Me.CmpLabel8.Name = "CmpLabel8"
        Me.CmpLabel8.Size = New System.Drawing.Size(88, 13)
        Me.CmpLabel8.SkipBackColorOverride = False
        Me.CmpLabel8.SkipFontOverride = False
        Me.CmpLabel8.SkipForeColorOverride = False
        Me.CmpLabel8.TabIndex = 144
        Me.CmpLabel8.Text = "Manual Collateral"
        '
        'grpMultipleDepFlags
        '
        Me.grpMultipleDepFlags.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpMultipleDepFlags.Controls.Add(Me.chkOTHERS_SEG_CFS)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkOTHERS_SEG_OtherDep)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCOM_DER_OPT_CFS)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCOM_DER_OPT_OtherDep)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCOM_DER_FUT_CFS)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCOM_DER_FUT_OtherDep)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCUR_DER_OPT_CFS)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCUR_DER_OPT_OtherDep)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCUR_DER_FUT_CFS)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCUR_DER_FUT_OtherDep)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkEQ_DER_OPT_CFS)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkEQ_DER_OPT_OtherDep)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkEQ_DER_FUT_CFS)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkEQ_DER_FUT_OtherDep)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkEQCFS)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkEQOtherDep)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkOTHERS_SEG_ManualColl)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCOM_DER_OPT_ManualColl)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCOM_DER_FUT_ManualColl)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCUR_DER_OPT_ManualColl)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCUR_DER_FUT_ManualColl)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkEQ_DER_OPT_ManualColl)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkEQ_DER_FUT_ManualColl)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkEQManualColl)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkOTHERS_SEG_Adhoc)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkOTHERS_SEG_DEPOSIT)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCOM_DER_OPT_Adhoc)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCOM_DER_OPT_Deposit)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCOM_DER_FUT_Adhoc)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCOM_DER_FUT_Deposit)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCUR_DER_OPT_Adhoc)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCUR_DER_OPT_Deposit)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkCUR_DER_FUT_Adhoc)
        Me.grpMultipleDepFlags.Controls.Add(Me.chk_CUR_DER_FUT_Deposit)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkEQ_DER_OPT_Adhoc)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkEQ_DER_OPT_Deposit)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkEQ_DER_FUT_Adhoc)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkEQ_DER_FUT_Deposit)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkEQAdhoc)
        Me.grpMultipleDepFlags.Controls.Add(Me.chkEQDeposit)
        Me.grpMultipleDepFlags.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpMultipleDepFlags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpMultipleDepFlags.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpMultipleDepFlags.Location = New System.Drawing.Point(186, 23)
        Me.grpMultipleDepFlags.Name = "grpMultipleDepFlags"
        Me.grpMultipleDepFlags.Size = New System.Drawing.Size(377, 221)
        Me.grpMultipleDepFlags.SkipBackColorOverride = False
        Me.grpMultipleDepFlags.SkipFontOverride = False
        Me.grpMultipleDepFlags.SkipForeColorOverride = False
        Me.grpMultipleDepFlags.TabIndex = 143
        Me.grpMultipleDepFlags.TabStop = False
        '
        'chkOTHERS_SEG_CFS
        '
        Me.chkOTHERS_SEG_CFS.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkOTHERS_SEG_CFS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOTHERS_SEG_CFS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkOTHERS_SEG_CFS.Location = New System.Drawing.Point(322, 196)
        Me.chkOTHERS_SEG_CFS.Name = "chkOTHERS_SEG_CFS"
        Me.chkOTHERS_SEG_CFS.Size = New System.Drawing.Size(16, 16)
        Me.chkOTHERS_SEG_CFS.SkipBackColorOverride = False
        Me.chkOTHERS_SEG_CFS.SkipFontOverride = False
        Me.chkOTHERS_SEG_CFS.SkipForeColorOverride = False
        Me.chkOTHERS_SEG_CFS.TabIndex = 175
        Me.chkOTHERS_SEG_CFS.UseVisualStyleBackColor = False
        '
        'chkOTHERS_SEG_OtherDep
        '
        Me.chkOTHERS_SEG_OtherDep.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkOTHERS_SEG_OtherDep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOTHERS_SEG_OtherDep.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkOTHERS_SEG_OtherDep.Location = New System.Drawing.Point(236, 195)
        Me.chkOTHERS_SEG_OtherDep.Name = "chkOTHERS_SEG_OtherDep"
        Me.chkOTHERS_SEG_OtherDep.Size = New System.Drawing.Size(16, 16)
        Me.chkOTHERS_SEG_OtherDep.SkipBackColorOverride = False
        Me.chkOTHERS_SEG_OtherDep.SkipFontOverride = False
        Me.chkOTHERS_SEG_OtherDep.SkipForeColorOverride = False
        Me.chkOTHERS_SEG_OtherDep.TabIndex = 174
        Me.chkOTHERS_SEG_OtherDep.UseVisualStyleBackColor = False
        '
        'chkCOM_DER_OPT_CFS
        '
        Me.chkCOM_DER_OPT_CFS.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCOM_DER_OPT_CFS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCOM_DER_OPT_CFS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCOM_DER_OPT_CFS.Location = New System.Drawing.Point(322, 168)
        Me.chkCOM_DER_OPT_CFS.Name = "chkCOM_DER_OPT_CFS"
        Me.chkCOM_DER_OPT_CFS.Size = New System.Drawing.Size(16, 16)
        Me.chkCOM_DER_OPT_CFS.SkipBackColorOverride = False
        Me.chkCOM_DER_OPT_CFS.SkipFontOverride = False
        Me.chkCOM_DER_OPT_CFS.SkipForeColorOverride = False
        Me.chkCOM_DER_OPT_CFS.TabIndex = 173
        Me.chkCOM_DER_OPT_CFS.UseVisualStyleBackColor = False
        '
        'chkCOM_DER_OPT_OtherDep
        '
        Me.chkCOM_DER_OPT_OtherDep.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCOM_DER_OPT_OtherDep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCOM_DER_OPT_OtherDep.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCOM_DER_OPT_OtherDep.Location = New System.Drawing.Point(236, 168)
        Me.chkCOM_DER_OPT_OtherDep.Name = "chkCOM_DER_OPT_OtherDep"
        Me.chkCOM_DER_OPT_OtherDep.Size = New System.Drawing.Size(16, 16)
        Me.chkCOM_DER_OPT_OtherDep.SkipBackColorOverride = False
        Me.chkCOM_DER_OPT_OtherDep.SkipFontOverride = False
        Me.chkCOM_DER_OPT_OtherDep.SkipForeColorOverride = False
        Me.chkCOM_DER_OPT_OtherDep.TabIndex = 172
        Me.chkCOM_DER_OPT_OtherDep.UseVisualStyleBackColor = False
        '
        'chkCOM_DER_FUT_CFS
        '
        Me.chkCOM_DER_FUT_CFS.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCOM_DER_FUT_CFS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCOM_DER_FUT_CFS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCOM_DER_FUT_CFS.Location = New System.Drawing.Point(322, 142)
        Me.chkCOM_DER_FUT_CFS.Name = "chkCOM_DER_FUT_CFS"
        Me.chkCOM_DER_FUT_CFS.Size = New System.Drawing.Size(16, 16)
        Me.chkCOM_DER_FUT_CFS.SkipBackColorOverride = False
        Me.chkCOM_DER_FUT_CFS.SkipFontOverride = False
        Me.chkCOM_DER_FUT_CFS.SkipForeColorOverride = False
        Me.chkCOM_DER_FUT_CFS.TabIndex = 171
        Me.chkCOM_DER_FUT_CFS.UseVisualStyleBackColor = False
        '
        'chkCOM_DER_FUT_OtherDep
        '
        Me.chkCOM_DER_FUT_OtherDep.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCOM_DER_FUT_OtherDep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCOM_DER_FUT_OtherDep.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCOM_DER_FUT_OtherDep.Location = New System.Drawing.Point(236, 141)
        Me.chkCOM_DER_FUT_OtherDep.Name = "chkCOM_DER_FUT_OtherDep"
        Me.chkCOM_DER_FUT_OtherDep.Size = New System.Drawing.Size(16, 16)
        Me.chkCOM_DER_FUT_OtherDep.SkipBackColorOverride = False
        Me.chkCOM_DER_FUT_OtherDep.SkipFontOverride = False
        Me.chkCOM_DER_FUT_OtherDep.SkipForeColorOverride = False
        Me.chkCOM_DER_FUT_OtherDep.TabIndex = 170
        Me.chkCOM_DER_FUT_OtherDep.UseVisualStyleBackColor = False
        '
        'chkCUR_DER_OPT_CFS
        '
        Me.chkCUR_DER_OPT_CFS.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCUR_DER_OPT_CFS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCUR_DER_OPT_CFS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCUR_DER_OPT_CFS.Location = New System.Drawing.Point(323, 114)
        Me.chkCUR_DER_OPT_CFS.Name = "chkCUR_DER_OPT_CFS"
        Me.chkCUR_DER_OPT_CFS.Size = New System.Drawing.Size(16, 16)
        Me.chkCUR_DER_OPT_CFS.SkipBackColorOverride = False
        Me.chkCUR_DER_OPT_CFS.SkipFontOverride = False
        Me.chkCUR_DER_OPT_CFS.SkipForeColorOverride = False
        Me.chkCUR_DER_OPT_CFS.TabIndex = 169
        Me.chkCUR_DER_OPT_CFS.UseVisualStyleBackColor = False
        '
        'chkCUR_DER_OPT_OtherDep
        '
        Me.chkCUR_DER_OPT_OtherDep.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCUR_DER_OPT_OtherDep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCUR_DER_OPT_OtherDep.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCUR_DER_OPT_OtherDep.Location = New System.Drawing.Point(237, 113)
        Me.chkCUR_DER_OPT_OtherDep.Name = "chkCUR_DER_OPT_OtherDep"
        Me.chkCUR_DER_OPT_OtherDep.Size = New System.Drawing.Size(16, 16)
        Me.chkCUR_DER_OPT_OtherDep.SkipBackColorOverride = False
        Me.chkCUR_DER_OPT_OtherDep.SkipFontOverride = False
        Me.chkCUR_DER_OPT_OtherDep.SkipForeColorOverride = False
        Me.chkCUR_DER_OPT_OtherDep.TabIndex = 168
        Me.chkCUR_DER_OPT_OtherDep.UseVisualStyleBackColor = False
        '
        'chkCUR_DER_FUT_CFS
        '
        Me.chkCUR_DER_FUT_CFS.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCUR_DER_FUT_CFS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCUR_DER_FUT_CFS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCUR_DER_FUT_CFS.Location = New System.Drawing.Point(323, 86)
        Me.chkCUR_DER_FUT_CFS.Name = "chkCUR_DER_FUT_CFS"
        Me.chkCUR_DER_FUT_CFS.Size = New System.Drawing.Size(16, 16)
        Me.chkCUR_DER_FUT_CFS.SkipBackColorOverride = False
        Me.chkCUR_DER_FUT_CFS.SkipFontOverride = False
        Me.chkCUR_DER_FUT_CFS.SkipForeColorOverride = False
        Me.chkCUR_DER_FUT_CFS.TabIndex = 167
        Me.chkCUR_DER_FUT_CFS.UseVisualStyleBackColor = False
        '
        'chkCUR_DER_FUT_OtherDep
        '
        Me.chkCUR_DER_FUT_OtherDep.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCUR_DER_FUT_OtherDep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCUR_DER_FUT_OtherDep.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCUR_DER_FUT_OtherDep.Location = New System.Drawing.Point(237, 86)
        Me.chkCUR_DER_FUT_OtherDep.Name = "chkCUR_DER_FUT_OtherDep"
        Me.chkCUR_DER_FUT_OtherDep.Size = New System.Drawing.Size(16, 16)
        Me.chkCUR_DER_FUT_OtherDep.SkipBackColorOverride = False
        Me.chkCUR_DER_FUT_OtherDep.SkipFontOverride = False
        Me.chkCUR_DER_FUT_OtherDep.SkipForeColorOverride = False
        Me.chkCUR_DER_FUT_OtherDep.TabIndex = 166
        Me.chkCUR_DER_FUT_OtherDep.UseVisualStyleBackColor = False
        '
        'chkEQ_DER_OPT_CFS
        '
        Me.chkEQ_DER_OPT_CFS.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQ_DER_OPT_CFS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQ_DER_OPT_CFS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQ_DER_OPT_CFS.Location = New System.Drawing.Point(323, 61)
        Me.chkEQ_DER_OPT_CFS.Name = "chkEQ_DER_OPT_CFS"
        Me.chkEQ_DER_OPT_CFS.Size = New System.Drawing.Size(16, 16)
        Me.chkEQ_DER_OPT_CFS.SkipBackColorOverride = False
        Me.chkEQ_DER_OPT_CFS.SkipFontOverride = False
        Me.chkEQ_DER_OPT_CFS.SkipForeColorOverride = False
        Me.chkEQ_DER_OPT_CFS.TabIndex = 165
        Me.chkEQ_DER_OPT_CFS.UseVisualStyleBackColor = False
        '
        'chkEQ_DER_OPT_OtherDep
        '
        Me.chkEQ_DER_OPT_OtherDep.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQ_DER_OPT_OtherDep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQ_DER_OPT_OtherDep.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    End Sub
#End Region
End Class
