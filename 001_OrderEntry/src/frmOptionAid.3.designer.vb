Partial Class frmOptionAid
    Inherits GUI.cmpForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'tbplInputData
        '
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333332!))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333332!))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333332!))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333332!))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.231708!))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.45122!))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbplInputData.Size = New System.Drawing.Size(321, 328)
        Me.tbplInputData.TabIndex = 0
        '
        'lblExpCustomValue
        '
        Me.lblExpCustomValue.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblExpCustomValue.AutoSize = True
        Me.lblExpCustomValue.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpCustomValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpCustomValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpCustomValue.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpCustomValue.Location = New System.Drawing.Point(232, 7)
        Me.lblExpCustomValue.Name = "lblExpCustomValue"
        Me.lblExpCustomValue.Size = New System.Drawing.Size(72, 13)
        Me.lblExpCustomValue.SkipBackColorOverride = False
        Me.lblExpCustomValue.SkipFontOverride = False
        Me.lblExpCustomValue.SkipForeColorOverride = False
        Me.lblExpCustomValue.TabIndex = 24
        Me.lblExpCustomValue.Text = "Custom Value"
        '
        'lblExpPrice
        '
        Me.lblExpPrice.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpPrice.AutoSize = True
        Me.lblExpPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpPrice.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpPrice.Location = New System.Drawing.Point(63, 34)
        Me.lblExpPrice.Name = "lblExpPrice"
        Me.lblExpPrice.Size = New System.Drawing.Size(34, 13)
        Me.lblExpPrice.SkipBackColorOverride = False
        Me.lblExpPrice.SkipFontOverride = False
        Me.lblExpPrice.SkipForeColorOverride = False
        Me.lblExpPrice.TabIndex = 5
        Me.lblExpPrice.Text = "Price "
        '
        'nudExpPrice
        '
        Me.nudExpPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudExpPrice.DecimalPlaces = 2
        Me.nudExpPrice.Location = New System.Drawing.Point(103, 30)
        Me.nudExpPrice.Maximum = New Decimal(New Integer() {25000, 0, 0, 0})
        Me.nudExpPrice.Name = "nudExpPrice"
        Me.nudExpPrice.Size = New System.Drawing.Size(80, 20)
        Me.nudExpPrice.TabIndex = 12
        '
        'tkbExpPrice
        '
        Me.tkbExpPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tkbExpPrice.Location = New System.Drawing.Point(189, 30)
        Me.tkbExpPrice.Maximum = 25000
        Me.tkbExpPrice.Name = "tkbExpPrice"
        Me.tkbExpPrice.Size = New System.Drawing.Size(129, 21)
        Me.tkbExpPrice.TabIndex = 18
        Me.tkbExpPrice.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblExpStrikePrice
        '
        Me.lblExpStrikePrice.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpStrikePrice.AutoSize = True
        Me.lblExpStrikePrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpStrikePrice.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpStrikePrice.Location = New System.Drawing.Point(33, 61)
        Me.lblExpStrikePrice.Name = "lblExpStrikePrice"
        Me.lblExpStrikePrice.Size = New System.Drawing.Size(64, 13)
        Me.lblExpStrikePrice.SkipBackColorOverride = False
        Me.lblExpStrikePrice.SkipFontOverride = False
        Me.lblExpStrikePrice.SkipForeColorOverride = False
        Me.lblExpStrikePrice.TabIndex = 2
        Me.lblExpStrikePrice.Text = "Strike Price "
        '
        'txtExpStrikePrice
        '
        Me.txtExpStrikePrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtExpStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtExpStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpStrikePrice.Enabled = False
        Me.txtExpStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExpStrikePrice.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.txtExpStrikePrice.Location = New System.Drawing.Point(103, 57)
        Me.txtExpStrikePrice.Name = "txtExpStrikePrice"
        Me.txtExpStrikePrice.Size = New System.Drawing.Size(80, 20)
        Me.txtExpStrikePrice.TabIndex = 23
        '
        'lblExpDayToExpire
        '
        Me.lblExpDayToExpire.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpDayToExpire.AutoSize = True
        Me.lblExpDayToExpire.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpDayToExpire.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpDayToExpire.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpDayToExpire.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpDayToExpire.Location = New System.Drawing.Point(35, 88)
        Me.lblExpDayToExpire.Name = "lblExpDayToExpire"
        Me.lblExpDayToExpire.Size = New System.Drawing.Size(62, 13)
        Me.lblExpDayToExpire.SkipBackColorOverride = False
        Me.lblExpDayToExpire.SkipFontOverride = False
        Me.lblExpDayToExpire.SkipForeColorOverride = False
        Me.lblExpDayToExpire.TabIndex = 3
        Me.lblExpDayToExpire.Text = "Day to Exp."
        '
        'txtExpDayToExpire
        '
        Me.txtExpDayToExpire.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtExpDayToExpire.BackColor = System.Drawing.Color.White
        Me.txtExpDayToExpire.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpDayToExpire.Enabled = False
        Me.txtExpDayToExpire.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExpDayToExpire.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.txtExpDayToExpire.Location = New System.Drawing.Point(103, 84)
        Me.txtExpDayToExpire.Name = "txtExpDayToExpire"
        Me.txtExpDayToExpire.Size = New System.Drawing.Size(80, 20)
        Me.txtExpDayToExpire.TabIndex = 9
        '
        'lblExpIntRate
        '
        Me.lblExpIntRate.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpIntRate.AutoSize = True
        Me.lblExpIntRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpIntRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpIntRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpIntRate.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpIntRate.Location = New System.Drawing.Point(46, 115)
        Me.lblExpIntRate.Name = "lblExpIntRate"
        Me.lblExpIntRate.Size = New System.Drawing.Size(51, 13)
        Me.lblExpIntRate.SkipBackColorOverride = False
        Me.lblExpIntRate.SkipFontOverride = False
        Me.lblExpIntRate.SkipForeColorOverride = False
        Me.lblExpIntRate.TabIndex = 4
        Me.lblExpIntRate.Text = "Int. Rate "
        '
        'nudExpIntRate
        '
        Me.nudExpIntRate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudExpIntRate.Location = New System.Drawing.Point(103, 111)
        Me.nudExpIntRate.Name = "nudExpIntRate"
        Me.nudExpIntRate.Size = New System.Drawing.Size(80, 20)
        Me.nudExpIntRate.TabIndex = 10
        '
        'tkbExpIntRate
        '
        Me.tkbExpIntRate.Location = New System.Drawing.Point(189, 111)
        Me.tkbExpIntRate.Maximum = 100
        Me.tkbExpIntRate.Name = "tkbExpIntRate"
        Me.tkbExpIntRate.Size = New System.Drawing.Size(129, 21)
        Me.tkbExpIntRate.TabIndex = 17
        Me.tkbExpIntRate.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'llblExpDivident
        '
        Me.llblExpDivident.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.llblExpDivident.AutoSize = True
        Me.llblExpDivident.Location = New System.Drawing.Point(25, 142)
        Me.llblExpDivident.Name = "llblExpDivident"
        Me.llblExpDivident.Size = New System.Drawing.Size(72, 13)
        Me.llblExpDivident.TabIndex = 22
        Me.llblExpDivident.TabStop = True
        Me.llblExpDivident.Text = "Divident Yield"
        '
        'nudExpDivident
        '
        Me.nudExpDivident.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudExpDivident.Location = New System.Drawing.Point(103, 138)
        Me.nudExpDivident.Name = "nudExpDivident"
        Me.nudExpDivident.Size = New System.Drawing.Size(80, 20)
        Me.nudExpDivident.TabIndex = 11
        '
        'tkbExpDivident
        '
        Me.tkbExpDivident.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tkbExpDivident.Location = New System.Drawing.Point(189, 138)
        Me.tkbExpDivident.Maximum = 100
        Me.tkbExpDivident.Name = "tkbExpDivident"
        Me.tkbExpDivident.Size = New System.Drawing.Size(129, 21)
        Me.tkbExpDivident.TabIndex = 16
        Me.tkbExpDivident.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblExpVolatility
        '
        Me.lblExpVolatility.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpVolatility.AutoSize = True
        Me.lblExpVolatility.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpVolatility.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpVolatility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpVolatility.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpVolatility.Location = New System.Drawing.Point(52, 169)
        Me.lblExpVolatility.Name = "lblExpVolatility"
        Me.lblExpVolatility.Size = New System.Drawing.Size(45, 13)
        Me.lblExpVolatility.SkipBackColorOverride = False
        Me.lblExpVolatility.SkipFontOverride = False
        Me.lblExpVolatility.SkipForeColorOverride = False
        Me.lblExpVolatility.TabIndex = 6
        Me.lblExpVolatility.Text = "Volatility"
        '
        'nudExpVolatility
        '
        Me.nudExpVolatility.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudExpVolatility.Location = New System.Drawing.Point(103, 165)
        Me.nudExpVolatility.Name = "nudExpVolatility"
        Me.nudExpVolatility.Size = New System.Drawing.Size(80, 20)
        Me.nudExpVolatility.TabIndex = 14
        '
        'tkbExpVolatility
        '
        Me.tkbExpVolatility.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tkbExpVolatility.Location = New System.Drawing.Point(189, 165)
        Me.tkbExpVolatility.Maximum = 100
        Me.tkbExpVolatility.Name = "tkbExpVolatility"
        Me.tkbExpVolatility.Size = New System.Drawing.Size(129, 21)
        Me.tkbExpVolatility.TabIndex = 20
        Me.tkbExpVolatility.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblExpFirstTarget
        '
        Me.lblExpFirstTarget.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpFirstTarget.AutoSize = True
        Me.lblExpFirstTarget.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpFirstTarget.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpFirstTarget.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpFirstTarget.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpFirstTarget.Location = New System.Drawing.Point(34, 196)
        Me.lblExpFirstTarget.Name = "lblExpFirstTarget"
        Me.lblExpFirstTarget.Size = New System.Drawing.Size(63, 13)
        Me.lblExpFirstTarget.SkipBackColorOverride = False
        Me.lblExpFirstTarget.SkipFontOverride = False
        Me.lblExpFirstTarget.SkipForeColorOverride = False
        Me.lblExpFirstTarget.TabIndex = 27
        Me.lblExpFirstTarget.Text = "First Target "
        '
        'nudExpFirstTarget
        '
        Me.nudExpFirstTarget.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudExpFirstTarget.DecimalPlaces = 2
        Me.nudExpFirstTarget.Location = New System.Drawing.Point(103, 192)
        Me.nudExpFirstTarget.Maximum = New Decimal(New Integer() {25000, 0, 0, 0})
        Me.nudExpFirstTarget.Name = "nudExpFirstTarget"
        Me.nudExpFirstTarget.Size = New System.Drawing.Size(80, 20)
        Me.nudExpFirstTarget.TabIndex = 31
        '
        'tkbExpFirstTarget
        '
        Me.tkbExpFirstTarget.Location = New System.Drawing.Point(189, 192)
        Me.tkbExpFirstTarget.Maximum = 25000
        Me.tkbExpFirstTarget.Name = "tkbExpFirstTarget"
        Me.tkbExpFirstTarget.Size = New System.Drawing.Size(129, 21)
        Me.tkbExpFirstTarget.TabIndex = 35
        Me.tkbExpFirstTarget.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblExpSecondTarget
        '
        Me.lblExpSecondTarget.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpSecondTarget.AutoSize = True
        Me.lblExpSecondTarget.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpSecondTarget.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpSecondTarget.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpSecondTarget.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpSecondTarget.Location = New System.Drawing.Point(16, 223)
        Me.lblExpSecondTarget.Name = "lblExpSecondTarget"
        Me.lblExpSecondTarget.Size = New System.Drawing.Size(81, 13)
        Me.lblExpSecondTarget.SkipBackColorOverride = False
        Me.lblExpSecondTarget.SkipFontOverride = False
        Me.lblExpSecondTarget.SkipForeColorOverride = False
        Me.lblExpSecondTarget.TabIndex = 28
        Me.lblExpSecondTarget.Text = "Second Target "
        '
        'nudExpSecondTarget
        '
        Me.nudExpSecondTarget.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudExpSecondTarget.DecimalPlaces = 2
        Me.nudExpSecondTarget.Location = New System.Drawing.Point(103, 219)
        Me.nudExpSecondTarget.Maximum = New Decimal(New Integer() {25000, 0, 0, 0})
        Me.nudExpSecondTarget.Name = "nudExpSecondTarget"
        Me.nudExpSecondTarget.Size = New System.Drawing.Size(80, 20)
        Me.nudExpSecondTarget.TabIndex = 32
        '
        'tkbExpSecondTarget
        '
        Me.tkbExpSecondTarget.Location = New System.Drawing.Point(189, 219)
        Me.tkbExpSecondTarget.Maximum = 25000
        Me.tkbExpSecondTarget.Name = "tkbExpSecondTarget"
        Me.tkbExpSecondTarget.Size = New System.Drawing.Size(129, 21)
        Me.tkbExpSecondTarget.TabIndex = 36
        Me.tkbExpSecondTarget.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblExpOptionPrice
        '
        Me.lblExpOptionPrice.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpOptionPrice.AutoSize = True
        Me.lblExpOptionPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpOptionPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpOptionPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpOptionPrice.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpOptionPrice.Location = New System.Drawing.Point(29, 250)
        Me.lblExpOptionPrice.Name = "lblExpOptionPrice"
        Me.lblExpOptionPrice.Size = New System.Drawing.Size(68, 13)
        Me.lblExpOptionPrice.SkipBackColorOverride = False
        Me.lblExpOptionPrice.SkipFontOverride = False
        Me.lblExpOptionPrice.SkipForeColorOverride = False
        Me.lblExpOptionPrice.TabIndex = 29
        Me.lblExpOptionPrice.Text = "Option Price "
        Me.lblExpOptionPrice.Visible = False
        '
        'nudExpOptionPrice
        '
        Me.nudExpOptionPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudExpOptionPrice.DecimalPlaces = 2
        Me.nudExpOptionPrice.Location = New System.Drawing.Point(103, 246)
        Me.nudExpOptionPrice.Maximum = New Decimal(New Integer() {25000, 0, 0, 0})
        Me.nudExpOptionPrice.Name = "nudExpOptionPrice"
        Me.nudExpOptionPrice.Size = New System.Drawing.Size(80, 20)
        Me.nudExpOptionPrice.TabIndex = 33
        Me.nudExpOptionPrice.Visible = False
        '
        'tkbExpOptionPrice
        '
        Me.tkbExpOptionPrice.Location = New System.Drawing.Point(189, 246)
        Me.tkbExpOptionPrice.Maximum = 25000
        Me.tkbExpOptionPrice.Name = "tkbExpOptionPrice"
        Me.tkbExpOptionPrice.Size = New System.Drawing.Size(129, 21)
        Me.tkbExpOptionPrice.TabIndex = 37
        Me.tkbExpOptionPrice.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tkbExpOptionPrice.Visible = False
        '
        'tkbExpOptionPriceGoal
        '
        Me.tkbExpOptionPriceGoal.AutoSize = False
        Me.tkbExpOptionPriceGoal.Location = New System.Drawing.Point(189, 273)
        Me.tkbExpOptionPriceGoal.Maximum = 25000
        Me.tkbExpOptionPriceGoal.Name = "tkbExpOptionPriceGoal"
        Me.tkbExpOptionPriceGoal.Size = New System.Drawing.Size(129, 20)
        Me.tkbExpOptionPriceGoal.TabIndex = 38
        Me.tkbExpOptionPriceGoal.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tkbExpOptionPriceGoal.Visible = False
        '
        'nudExpOptionPriceGoal
        '
        Me.nudExpOptionPriceGoal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudExpOptionPriceGoal.DecimalPlaces = 2
        Me.nudExpOptionPriceGoal.Location = New System.Drawing.Point(103, 273)
        Me.nudExpOptionPriceGoal.Maximum = New Decimal(New Integer() {25000, 0, 0, 0})
        Me.nudExpOptionPriceGoal.Name = "nudExpOptionPriceGoal"
        Me.nudExpOptionPriceGoal.Size = New System.Drawing.Size(80, 20)
        Me.nudExpOptionPriceGoal.TabIndex = 34
        Me.nudExpOptionPriceGoal.Visible = False
        '
        'lblExpOptionPriceGoal
        '
        Me.lblExpOptionPriceGoal.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpOptionPriceGoal.AutoSize = True
        Me.lblExpOptionPriceGoal.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpOptionPriceGoal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpOptionPriceGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpOptionPriceGoal.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpOptionPriceGoal.Location = New System.Drawing.Point(7, 276)
        Me.lblExpOptionPriceGoal.Name = "lblExpOptionPriceGoal"
        Me.lblExpOptionPriceGoal.Size = New System.Drawing.Size(90, 13)
        Me.lblExpOptionPriceGoal.SkipBackColorOverride = False
        Me.lblExpOptionPriceGoal.SkipFontOverride = False
        Me.lblExpOptionPriceGoal.SkipForeColorOverride = False
        Me.lblExpOptionPriceGoal.TabIndex = 30
        Me.lblExpOptionPriceGoal.Text = "Option Price Goal"
        Me.lblExpOptionPriceGoal.Visible = False
        '
        'CmpGroupBox3
        '
        Me.CmpGroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tbplInputData.SetColumnSpan(Me.CmpGroupBox3, 2)
        Me.CmpGroupBox3.Controls.Add(Me.RadioButton3)
        Me.CmpGroupBox3.Controls.Add(Me.RadioButton4)
        Me.CmpGroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpGroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpGroupBox3.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.CmpGroupBox3.Location = New System.Drawing.Point(0, 296)
        Me.CmpGroupBox3.Margin = New System.Windows.Forms.Padding(0)
        Me.CmpGroupBox3.Name = "CmpGroupBox3"
        Me.CmpGroupBox3.Padding = New System.Windows.Forms.Padding(0)
        Me.CmpGroupBox3.Size = New System.Drawing.Size(166, 1)
        Me.CmpGroupBox3.SkipBackColorOverride = False
        Me.CmpGroupBox3.SkipFontOverride = False
        Me.CmpGroupBox3.SkipForeColorOverride = False
        Me.CmpGroupBox3.TabIndex = 26
        Me.CmpGroupBox3.TabStop = False
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Location = New System.Drawing.Point(89, 7)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(60, 17)
        Me.RadioButton3.TabIndex = 1
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Futures"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(9, 7)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(53, 17)
        Me.RadioButton4.TabIndex = 0
        Me.RadioButton4.Text = "Stock"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'btnExpCalculate
        '
        Me.btnExpCalculate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnExpCalculate.ChangeBackGroundImageAtRunTime = False
        Me.btnExpCalculate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExpCalculate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnExpCalculate.Location = New System.Drawing.Point(196, 299)
        Me.btnExpCalculate.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.btnExpCalculate.Name = "btnExpCalculate"
        Me.btnExpCalculate.OverrideForeColor = False
        Me.btnExpCalculate.Size = New System.Drawing.Size(79, 25)
        Me.btnExpCalculate.TabIndex = 21
        Me.btnExpCalculate.Text = "Calculate"
        Me.btnExpCalculate.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.grpExpAssetChange, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.grpProbOfMaking, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(336, 144)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 55.50459!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 44.49541!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(328, 206)
        Me.TableLayoutPanel2.TabIndex = 5
        '
        'grpExpAssetChange
        '
        Me.grpExpAssetChange.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpExpAssetChange.Controls.Add(Me.tbplExpAssetChange)
        Me.grpExpAssetChange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpExpAssetChange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpExpAssetChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpExpAssetChange.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.grpExpAssetChange.Location = New System.Drawing.Point(3, 117)
        Me.grpExpAssetChange.Name = "grpExpAssetChange"
        Me.grpExpAssetChange.Size = New System.Drawing.Size(322, 86)
        Me.grpExpAssetChange.SkipBackColorOverride = False
        Me.grpExpAssetChange.SkipFontOverride = False
        Me.grpExpAssetChange.SkipForeColorOverride = False
        Me.grpExpAssetChange.TabIndex = 0
        Me.grpExpAssetChange.TabStop = False
        Me.grpExpAssetChange.Text = "Asset Change to Reach Option Price Goals"
        '
        'tbplExpAssetChange
        '
        Me.tbplExpAssetChange.ColumnCount = 4
        Me.tbplExpAssetChange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbplExpAssetChange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbplExpAssetChange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbplExpAssetChange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbplExpAssetChange.Controls.Add(Me.txtExpAssetChangeGoalPrice, 1, 1)
        Me.tbplExpAssetChange.Controls.Add(Me.lblExpPerToGoal, 0, 2)
        Me.tbplExpAssetChange.Controls.Add(Me.lblExpAssetChangePrice, 0, 1)
        Me.tbplExpAssetChange.Controls.Add(Me.lblExpToDoubleMoneyPrice, 2, 1)
        Me.tbplExpAssetChange.Controls.Add(Me.lblExpPerToDouble, 2, 2)
        Me.tbplExpAssetChange.Controls.Add(Me.lblExpToDoubleMoney, 2, 0)
        Me.tbplExpAssetChange.Controls.Add(Me.lblExpGoal, 1, 0)
        Me.tbplExpAssetChange.Controls.Add(Me.txtExpAssetChangeGoalPerGoal, 1, 2)
        Me.tbplExpAssetChange.Controls.Add(Me.txtExpAssetChangeDoublePrice, 3, 1)
        Me.tbplExpAssetChange.Controls.Add(Me.txtExpAssetChangePerDouble, 3, 2)
        Me.tbplExpAssetChange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbplExpAssetChange.Location = New System.Drawing.Point(3, 16)
        Me.tbplExpAssetChange.Name = "tbplExpAssetChange"
        Me.tbplExpAssetChange.RowCount = 3
        Me.tbplExpAssetChange.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tbplExpAssetChange.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tbplExpAssetChange.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tbplExpAssetChange.Size = New System.Drawing.Size(316, 67)
        Me.tbplExpAssetChange.TabIndex = 0
        '
        'txtExpAssetChangeGoalPrice
        '
        Me.txtExpAssetChangeGoalPrice.BackColor = System.Drawing.Color.White
        Me.txtExpAssetChangeGoalPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpAssetChangeGoalPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpAssetChangeGoalPrice.Enabled = False
        Me.txtExpAssetChangeGoalPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExpAssetChangeGoalPrice.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.txtExpAssetChangeGoalPrice.Location = New System.Drawing.Point(82, 25)
        Me.txtExpAssetChangeGoalPrice.Name = "txtExpAssetChangeGoalPrice"
        Me.txtExpAssetChangeGoalPrice.Size = New System.Drawing.Size(73, 20)
        Me.txtExpAssetChangeGoalPrice.TabIndex = 29
        Me.txtExpAssetChangeGoalPrice.Text = "0"
        '
        'lblExpPerToGoal
        '
        Me.lblExpPerToGoal.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpPerToGoal.AutoSize = True
        Me.lblExpPerToGoal.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpPerToGoal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpPerToGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpPerToGoal.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpPerToGoal.Location = New System.Drawing.Point(17, 49)
        Me.lblExpPerToGoal.Name = "lblExpPerToGoal"
        Me.lblExpPerToGoal.Size = New System.Drawing.Size(59, 13)
        Me.lblExpPerToGoal.SkipBackColorOverride = False
        Me.lblExpPerToGoal.SkipFontOverride = False
        Me.lblExpPerToGoal.SkipForeColorOverride = False
        Me.lblExpPerToGoal.TabIndex = 7
        Me.lblExpPerToGoal.Text = "% To Goal "
        '
        'lblExpAssetChangePrice
        '
        Me.lblExpAssetChangePrice.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpAssetChangePrice.AutoSize = True
        Me.lblExpAssetChangePrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpAssetChangePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpAssetChangePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpAssetChangePrice.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpAssetChangePrice.Location = New System.Drawing.Point(42, 26)
        Me.lblExpAssetChangePrice.Name = "lblExpAssetChangePrice"
        Me.lblExpAssetChangePrice.Size = New System.Drawing.Size(34, 13)
        Me.lblExpAssetChangePrice.SkipBackColorOverride = False
        Me.lblExpAssetChangePrice.SkipFontOverride = False
        Me.lblExpAssetChangePrice.SkipForeColorOverride = False
        Me.lblExpAssetChangePrice.TabIndex = 6
        Me.lblExpAssetChangePrice.Text = "Price "
        '
        'lblExpToDoubleMoneyPrice
        '
        Me.lblExpToDoubleMoneyPrice.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpToDoubleMoneyPrice.AutoSize = True
        Me.lblExpToDoubleMoneyPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpToDoubleMoneyPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpToDoubleMoneyPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpToDoubleMoneyPrice.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpToDoubleMoneyPrice.Location = New System.Drawing.Point(200, 26)
        Me.lblExpToDoubleMoneyPrice.Name = "lblExpToDoubleMoneyPrice"
        Me.lblExpToDoubleMoneyPrice.Size = New System.Drawing.Size(34, 13)
        Me.lblExpToDoubleMoneyPrice.SkipBackColorOverride = False
        Me.lblExpToDoubleMoneyPrice.SkipFontOverride = False
        Me.lblExpToDoubleMoneyPrice.SkipForeColorOverride = False
        Me.lblExpToDoubleMoneyPrice.TabIndex = 8
        Me.lblExpToDoubleMoneyPrice.Text = "Price "
        '
        'lblExpPerToDouble
        '
        Me.lblExpPerToDouble.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpPerToDouble.AutoSize = True
        Me.lblExpPerToDouble.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpPerToDouble.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpPerToDouble.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpPerToDouble.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpPerToDouble.Location = New System.Drawing.Point(163, 49)
        Me.lblExpPerToDouble.Name = "lblExpPerToDouble"
        Me.lblExpPerToDouble.Size = New System.Drawing.Size(71, 13)
        Me.lblExpPerToDouble.SkipBackColorOverride = False
        Me.lblExpPerToDouble.SkipFontOverride = False
        Me.lblExpPerToDouble.SkipForeColorOverride = False
        Me.lblExpPerToDouble.TabIndex = 9
        Me.lblExpPerToDouble.Text = "% To Double "
        '
        'lblExpToDoubleMoney
        '
        Me.lblExpToDoubleMoney.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblExpToDoubleMoney.AutoSize = True
        Me.lblExpToDoubleMoney.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tbplExpAssetChange.SetColumnSpan(Me.lblExpToDoubleMoney, 2)
        Me.lblExpToDoubleMoney.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpToDoubleMoney.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpToDoubleMoney.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpToDoubleMoney.Location = New System.Drawing.Point(191, 4)
        Me.lblExpToDoubleMoney.Name = "lblExpToDoubleMoney"
        Me.lblExpToDoubleMoney.Size = New System.Drawing.Size(92, 13)
        Me.lblExpToDoubleMoney.SkipBackColorOverride = False
        Me.lblExpToDoubleMoney.SkipFontOverride = False
        Me.lblExpToDoubleMoney.SkipForeColorOverride = False
        Me.lblExpToDoubleMoney.TabIndex = 10
        Me.lblExpToDoubleMoney.Text = "To Double Money"
        '
        'lblExpGoal
        '
        Me.lblExpGoal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblExpGoal.AutoSize = True
        Me.lblExpGoal.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpGoal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpGoal.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpGoal.Location = New System.Drawing.Point(104, 4)
        Me.lblExpGoal.Name = "lblExpGoal"
        Me.lblExpGoal.Size = New System.Drawing.Size(29, 13)
        Me.lblExpGoal.SkipBackColorOverride = False
        Me.lblExpGoal.SkipFontOverride = False
        Me.lblExpGoal.SkipForeColorOverride = False
        Me.lblExpGoal.TabIndex = 11
        Me.lblExpGoal.Text = "Goal"
        '
        'txtExpAssetChangeGoalPerGoal
        '
        Me.txtExpAssetChangeGoalPerGoal.BackColor = System.Drawing.Color.White
        Me.txtExpAssetChangeGoalPerGoal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpAssetChangeGoalPerGoal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpAssetChangeGoalPerGoal.Enabled = False
        Me.txtExpAssetChangeGoalPerGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExpAssetChangeGoalPerGoal.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.txtExpAssetChangeGoalPerGoal.Location = New System.Drawing.Point(82, 47)
        Me.txtExpAssetChangeGoalPerGoal.Name = "txtExpAssetChangeGoalPerGoal"
        Me.txtExpAssetChangeGoalPerGoal.Size = New System.Drawing.Size(73, 20)
        Me.txtExpAssetChangeGoalPerGoal.TabIndex = 30
        Me.txtExpAssetChangeGoalPerGoal.Text = "0"
        '
        'txtExpAssetChangeDoublePrice
        '
        Me.txtExpAssetChangeDoublePrice.BackColor = System.Drawing.Color.White
        Me.txtExpAssetChangeDoublePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpAssetChangeDoublePrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpAssetChangeDoublePrice.Enabled = False
        Me.txtExpAssetChangeDoublePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExpAssetChangeDoublePrice.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.txtExpAssetChangeDoublePrice.Location = New System.Drawing.Point(240, 25)
        Me.txtExpAssetChangeDoublePrice.Name = "txtExpAssetChangeDoublePrice"
        Me.txtExpAssetChangeDoublePrice.Size = New System.Drawing.Size(73, 20)
        Me.txtExpAssetChangeDoublePrice.TabIndex = 31
        Me.txtExpAssetChangeDoublePrice.Text = "0"
        '
        'txtExpAssetChangePerDouble
        '
        Me.txtExpAssetChangePerDouble.BackColor = System.Drawing.Color.White
        Me.txtExpAssetChangePerDouble.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpAssetChangePerDouble.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpAssetChangePerDouble.Enabled = False
        Me.txtExpAssetChangePerDouble.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExpAssetChangePerDouble.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.txtExpAssetChangePerDouble.Location = New System.Drawing.Point(240, 47)
        Me.txtExpAssetChangePerDouble.Name = "txtExpAssetChangePerDouble"
        Me.txtExpAssetChangePerDouble.Size = New System.Drawing.Size(73, 20)
        Me.txtExpAssetChangePerDouble.TabIndex = 32
        Me.txtExpAssetChangePerDouble.Text = "0"
        '
        'grpProbOfMaking
        '
        Me.grpProbOfMaking.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpProbOfMaking.Controls.Add(Me.tbplProbOfMaking)
        Me.grpProbOfMaking.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpProbOfMaking.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpProbOfMaking.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpProbOfMaking.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.grpProbOfMaking.Location = New System.Drawing.Point(3, 3)
        Me.grpProbOfMaking.Name = "grpProbOfMaking"
        Me.grpProbOfMaking.Size = New System.Drawing.Size(322, 108)
        Me.grpProbOfMaking.SkipBackColorOverride = False
        Me.grpProbOfMaking.SkipFontOverride = False
        Me.grpProbOfMaking.SkipForeColorOverride = False
        Me.grpProbOfMaking.TabIndex = 4
        Me.grpProbOfMaking.TabStop = False
        Me.grpProbOfMaking.Text = "Probability of Making Targets at Expiration"
        '
        'tbplProbOfMaking
        '
        Me.tbplProbOfMaking.ColumnCount = 2
        Me.tbplProbOfMaking.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 72.67081!))
        Me.tbplProbOfMaking.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 27.32919!))
        Me.tbplProbOfMaking.Controls.Add(Me.lblExpProbPriceGreterThen, 0, 4)
        Me.tbplProbOfMaking.Controls.Add(Me.lblExpInTheMoneyProb, 0, 0)
        Me.tbplProbOfMaking.Controls.Add(Me.lblExpProbtoExpire, 0, 1)
        Me.tbplProbOfMaking.Controls.Add(Me.lblExpProbLessthen, 0, 2)
        Me.tbplProbOfMaking.Controls.Add(Me.lblExpProbPriceBetween, 0, 3)
        Me.tbplProbOfMaking.Controls.Add(Me.txtExpProbPriceBetween, 1, 3)
        Me.tbplProbOfMaking.Controls.Add(Me.txtExpProbPriceGretarThen, 1, 4)
        Me.tbplProbOfMaking.Controls.Add(Me.txtExpProbPriceLessThen, 1, 2)
        Me.tbplProbOfMaking.Controls.Add(Me.txtExpProbtoExpire, 1, 1)
        Me.tbplProbOfMaking.Controls.Add(Me.txtExpIntheMoneyProb, 1, 0)
        Me.tbplProbOfMaking.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbplProbOfMaking.Location = New System.Drawing.Point(3, 16)
        Me.tbplProbOfMaking.Name = "tbplProbOfMaking"
        Me.tbplProbOfMaking.RowCount = 5
        Me.tbplProbOfMaking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tbplProbOfMaking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tbplProbOfMaking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tbplProbOfMaking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbplProbOfMaking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tbplProbOfMaking.Size = New System.Drawing.Size(316, 89)
        Me.tbplProbOfMaking.TabIndex = 0
        '
        'lblExpProbPriceGreterThen
        '
        Me.lblExpProbPriceGreterThen.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpProbPriceGreterThen.AutoSize = True
        Me.lblExpProbPriceGreterThen.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpProbPriceGreterThen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpProbPriceGreterThen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpProbPriceGreterThen.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpProbPriceGreterThen.Location = New System.Drawing.Point(105, 70)
        Me.lblExpProbPriceGreterThen.Name = "lblExpProbPriceGreterThen"
        Me.lblExpProbPriceGreterThen.Size = New System.Drawing.Size(121, 13)
        Me.lblExpProbPriceGreterThen.SkipBackColorOverride = False
        Me.lblExpProbPriceGreterThen.SkipFontOverride = False
        Me.lblExpProbPriceGreterThen.SkipForeColorOverride = False
        Me.lblExpProbPriceGreterThen.TabIndex = 10
        Me.lblExpProbPriceGreterThen.Text = "Probability : Price > 0.00"
        '
        'lblExpInTheMoneyProb
        '
        Me.lblExpInTheMoneyProb.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpInTheMoneyProb.AutoSize = True
        Me.lblExpInTheMoneyProb.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpInTheMoneyProb.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpInTheMoneyProb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpInTheMoneyProb.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
        Me.lblExpInTheMoneyProb.Location = New System.Drawing.Point(108, 0)
        Me.lblExpInTheMoneyProb.Name = "lblExpInTheMoneyProb"
        Me.lblExpInTheMoneyProb.Size = New System.Drawing.Size(118, 1)
        Me.lblExpInTheMoneyProb.SkipBackColorOverride = False
        Me.lblExpInTheMoneyProb.SkipFontOverride = False
        Me.lblExpInTheMoneyProb.SkipForeColorOverride = False
        Me.lblExpInTheMoneyProb.TabIndex = 6
        Me.lblExpInTheMoneyProb.Text = "In-the-money probability"
        '
        'lblExpProbtoExpire
        '
        Me.lblExpProbtoExpire.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpProbtoExpire.AutoSize = True
        Me.lblExpProbtoExpire.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpProbtoExpire.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpProbtoExpire.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpProbtoExpire.ForeColor = System.Drawing.Color.FromArgb(CInt(CByte(modMDI.gintFontR)), CInt(CByte(modMDI.gintFontG)), CInt(CByte(modMDI.gintFontB)))
    End Sub

End Class
