Partial Class frmOptionAid
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        ' As in InitializeComponent: a chart setting that Mono's charting lacks is skipped.
        On Error Resume Next

        '
        'lblExpProbtoExpire
        '
        Me.lblExpProbtoExpire.Location = New System.Drawing.Point(80, 1)
        Me.lblExpProbtoExpire.Name = "lblExpProbtoExpire"
        Me.lblExpProbtoExpire.Size = New System.Drawing.Size(146, 1)
        Me.lblExpProbtoExpire.SkipBackColorOverride = False
        Me.lblExpProbtoExpire.SkipFontOverride = False
        Me.lblExpProbtoExpire.SkipForeColorOverride = False
        Me.lblExpProbtoExpire.TabIndex = 7
        Me.lblExpProbtoExpire.Text = "Probability to Expire worthless"
        '
        'lblExpProbLessthen
        '
        Me.lblExpProbLessthen.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpProbLessthen.AutoSize = True
        Me.lblExpProbLessthen.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpProbLessthen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpProbLessthen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpProbLessthen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblExpProbLessthen.Location = New System.Drawing.Point(102, 7)
        Me.lblExpProbLessthen.Name = "lblExpProbLessthen"
        Me.lblExpProbLessthen.Size = New System.Drawing.Size(124, 13)
        Me.lblExpProbLessthen.SkipBackColorOverride = False
        Me.lblExpProbLessthen.SkipFontOverride = False
        Me.lblExpProbLessthen.SkipForeColorOverride = False
        Me.lblExpProbLessthen.TabIndex = 8
        Me.lblExpProbLessthen.Text = "Probability : Price  < 0.00"
        '
        'lblExpProbPriceBetween
        '
        Me.lblExpProbPriceBetween.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpProbPriceBetween.AutoSize = True
        Me.lblExpProbPriceBetween.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpProbPriceBetween.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpProbPriceBetween.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpProbPriceBetween.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblExpProbPriceBetween.Location = New System.Drawing.Point(67, 32)
        Me.lblExpProbPriceBetween.Name = "lblExpProbPriceBetween"
        Me.lblExpProbPriceBetween.Size = New System.Drawing.Size(159, 26)
        Me.lblExpProbPriceBetween.SkipBackColorOverride = False
        Me.lblExpProbPriceBetween.SkipFontOverride = False
        Me.lblExpProbPriceBetween.SkipForeColorOverride = False
        Me.lblExpProbPriceBetween.TabIndex = 9
        Me.lblExpProbPriceBetween.Text = "Probability Price will be Between" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "     0.00 and 0.00"
        '
        'txtExpProbPriceBetween
        '
        Me.txtExpProbPriceBetween.BackColor = System.Drawing.Color.White
        Me.txtExpProbPriceBetween.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpProbPriceBetween.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpProbPriceBetween.Enabled = False
        Me.txtExpProbPriceBetween.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExpProbPriceBetween.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.txtExpProbPriceBetween.Location = New System.Drawing.Point(232, 28)
        Me.txtExpProbPriceBetween.Name = "txtExpProbPriceBetween"
        Me.txtExpProbPriceBetween.Size = New System.Drawing.Size(81, 20)
        Me.txtExpProbPriceBetween.TabIndex = 27
        Me.txtExpProbPriceBetween.Text = "0.00"
        '
        'txtExpProbPriceGretarThen
        '
        Me.txtExpProbPriceGretarThen.BackColor = System.Drawing.Color.White
        Me.txtExpProbPriceGretarThen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpProbPriceGretarThen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpProbPriceGretarThen.Enabled = False
        Me.txtExpProbPriceGretarThen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExpProbPriceGretarThen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.txtExpProbPriceGretarThen.Location = New System.Drawing.Point(232, 68)
        Me.txtExpProbPriceGretarThen.Name = "txtExpProbPriceGretarThen"
        Me.txtExpProbPriceGretarThen.Size = New System.Drawing.Size(81, 20)
        Me.txtExpProbPriceGretarThen.TabIndex = 28
        Me.txtExpProbPriceGretarThen.Text = "0.00"
        '
        'txtExpProbPriceLessThen
        '
        Me.txtExpProbPriceLessThen.BackColor = System.Drawing.Color.White
        Me.txtExpProbPriceLessThen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpProbPriceLessThen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpProbPriceLessThen.Enabled = False
        Me.txtExpProbPriceLessThen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExpProbPriceLessThen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.txtExpProbPriceLessThen.Location = New System.Drawing.Point(232, 5)
        Me.txtExpProbPriceLessThen.Name = "txtExpProbPriceLessThen"
        Me.txtExpProbPriceLessThen.Size = New System.Drawing.Size(81, 20)
        Me.txtExpProbPriceLessThen.TabIndex = 26
        Me.txtExpProbPriceLessThen.Text = "0.00"
        '
        'txtExpProbtoExpire
        '
        Me.txtExpProbtoExpire.BackColor = System.Drawing.Color.White
        Me.txtExpProbtoExpire.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpProbtoExpire.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpProbtoExpire.Enabled = False
        Me.txtExpProbtoExpire.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExpProbtoExpire.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.txtExpProbtoExpire.Location = New System.Drawing.Point(232, 4)
        Me.txtExpProbtoExpire.Name = "txtExpProbtoExpire"
        Me.txtExpProbtoExpire.Size = New System.Drawing.Size(81, 20)
        Me.txtExpProbtoExpire.TabIndex = 25
        '
        'txtExpIntheMoneyProb
        '
        Me.txtExpIntheMoneyProb.BackColor = System.Drawing.Color.White
        Me.txtExpIntheMoneyProb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpIntheMoneyProb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpIntheMoneyProb.Enabled = False
        Me.txtExpIntheMoneyProb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExpIntheMoneyProb.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.txtExpIntheMoneyProb.Location = New System.Drawing.Point(232, 3)
        Me.txtExpIntheMoneyProb.Name = "txtExpIntheMoneyProb"
        Me.txtExpIntheMoneyProb.Size = New System.Drawing.Size(81, 20)
        Me.txtExpIntheMoneyProb.TabIndex = 24
        '
        'grpExpPriceatAllSD
        '
        Me.tbplExpactations.SetColumnSpan(Me.grpExpPriceatAllSD, 2)
        Me.grpExpPriceatAllSD.Controls.Add(Me.TableLayoutPanel3)
        Me.grpExpPriceatAllSD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpExpPriceatAllSD.Location = New System.Drawing.Point(3, 356)
        Me.grpExpPriceatAllSD.Name = "grpExpPriceatAllSD"
        Me.grpExpPriceatAllSD.Size = New System.Drawing.Size(661, 71)
        Me.grpExpPriceatAllSD.TabIndex = 6
        Me.grpExpPriceatAllSD.TabStop = False
        Me.grpExpPriceatAllSD.Text = "Underlying Prices for each Standard Deviation Interval"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 7
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel3.Controls.Add(Me.txtExpMinusThreeSD, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtExpZeroSD, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtExpMinusOneSD, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtExpMinusTwoSD, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtExpThreeSD, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtExpTwoSD, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtExpOneSD, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblExpMinusThreeSD, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblExpMinusTwoSD, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblExpMinusOneSD, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblExpZeroSD, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblExpOneSD, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblExpTwoSD, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblExpThreeSD, 6, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(655, 52)
        Me.TableLayoutPanel3.TabIndex = 7
        '
        'txtExpMinusThreeSD
        '
        Me.txtExpMinusThreeSD.BackColor = System.Drawing.Color.IndianRed
        Me.txtExpMinusThreeSD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpMinusThreeSD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpMinusThreeSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtExpMinusThreeSD.ForeColor = System.Drawing.Color.White
        Me.txtExpMinusThreeSD.Location = New System.Drawing.Point(3, 26)
        Me.txtExpMinusThreeSD.Name = "txtExpMinusThreeSD"
        Me.txtExpMinusThreeSD.Size = New System.Drawing.Size(87, 26)
        Me.txtExpMinusThreeSD.TabIndex = 30
        Me.txtExpMinusThreeSD.Text = "0.00"
        Me.txtExpMinusThreeSD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtExpZeroSD
        '
        Me.txtExpZeroSD.BackColor = System.Drawing.Color.White
        Me.txtExpZeroSD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpZeroSD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpZeroSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtExpZeroSD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtExpZeroSD.Location = New System.Drawing.Point(282, 26)
        Me.txtExpZeroSD.Name = "txtExpZeroSD"
        Me.txtExpZeroSD.Size = New System.Drawing.Size(87, 26)
        Me.txtExpZeroSD.TabIndex = 29
        Me.txtExpZeroSD.Text = "0.00"
        Me.txtExpZeroSD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtExpMinusOneSD
        '
        Me.txtExpMinusOneSD.BackColor = System.Drawing.Color.IndianRed
        Me.txtExpMinusOneSD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpMinusOneSD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpMinusOneSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtExpMinusOneSD.ForeColor = System.Drawing.Color.White
        Me.txtExpMinusOneSD.Location = New System.Drawing.Point(189, 26)
        Me.txtExpMinusOneSD.Name = "txtExpMinusOneSD"
        Me.txtExpMinusOneSD.Size = New System.Drawing.Size(87, 26)
        Me.txtExpMinusOneSD.TabIndex = 28
        Me.txtExpMinusOneSD.Text = "0.00"
        Me.txtExpMinusOneSD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtExpMinusTwoSD
        '
        Me.txtExpMinusTwoSD.BackColor = System.Drawing.Color.IndianRed
        Me.txtExpMinusTwoSD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtExpMinusTwoSD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpMinusTwoSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtExpMinusTwoSD.ForeColor = System.Drawing.Color.White
        Me.txtExpMinusTwoSD.Location = New System.Drawing.Point(96, 26)
        Me.txtExpMinusTwoSD.Name = "txtExpMinusTwoSD"
        Me.txtExpMinusTwoSD.Size = New System.Drawing.Size(87, 26)
        Me.txtExpMinusTwoSD.TabIndex = 27
        Me.txtExpMinusTwoSD.Text = "0.00"
        Me.txtExpMinusTwoSD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtExpThreeSD
        '
        Me.txtExpThreeSD.BackColor = System.Drawing.Color.PaleGreen
        Me.txtExpThreeSD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpThreeSD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpThreeSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtExpThreeSD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtExpThreeSD.Location = New System.Drawing.Point(561, 26)
        Me.txtExpThreeSD.Name = "txtExpThreeSD"
        Me.txtExpThreeSD.Size = New System.Drawing.Size(91, 26)
        Me.txtExpThreeSD.TabIndex = 26
        Me.txtExpThreeSD.Text = "0.00"
        Me.txtExpThreeSD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtExpTwoSD
        '
        Me.txtExpTwoSD.BackColor = System.Drawing.Color.PaleGreen
        Me.txtExpTwoSD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpTwoSD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpTwoSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtExpTwoSD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtExpTwoSD.Location = New System.Drawing.Point(468, 26)
        Me.txtExpTwoSD.Name = "txtExpTwoSD"
        Me.txtExpTwoSD.Size = New System.Drawing.Size(87, 26)
        Me.txtExpTwoSD.TabIndex = 25
        Me.txtExpTwoSD.Text = "0.00"
        Me.txtExpTwoSD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtExpOneSD
        '
        Me.txtExpOneSD.BackColor = System.Drawing.Color.PaleGreen
        Me.txtExpOneSD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpOneSD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpOneSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtExpOneSD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtExpOneSD.Location = New System.Drawing.Point(375, 26)
        Me.txtExpOneSD.Name = "txtExpOneSD"
        Me.txtExpOneSD.Size = New System.Drawing.Size(87, 26)
        Me.txtExpOneSD.TabIndex = 24
        Me.txtExpOneSD.Text = "0.00"
        Me.txtExpOneSD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblExpMinusThreeSD
        '
        Me.lblExpMinusThreeSD.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblExpMinusThreeSD.AutoSize = True
        Me.lblExpMinusThreeSD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpMinusThreeSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblExpMinusThreeSD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblExpMinusThreeSD.Location = New System.Drawing.Point(37, 5)
        Me.lblExpMinusThreeSD.Name = "lblExpMinusThreeSD"
        Me.lblExpMinusThreeSD.Size = New System.Drawing.Size(19, 16)
        Me.lblExpMinusThreeSD.SkipBackColorOverride = False
        Me.lblExpMinusThreeSD.SkipFontOverride = False
        Me.lblExpMinusThreeSD.SkipForeColorOverride = False
        Me.lblExpMinusThreeSD.TabIndex = 7
        Me.lblExpMinusThreeSD.Text = "-3"
        '
        'lblExpMinusTwoSD
        '
        Me.lblExpMinusTwoSD.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblExpMinusTwoSD.AutoSize = True
        Me.lblExpMinusTwoSD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpMinusTwoSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblExpMinusTwoSD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblExpMinusTwoSD.Location = New System.Drawing.Point(130, 5)
        Me.lblExpMinusTwoSD.Name = "lblExpMinusTwoSD"
        Me.lblExpMinusTwoSD.Size = New System.Drawing.Size(19, 16)
        Me.lblExpMinusTwoSD.SkipBackColorOverride = False
        Me.lblExpMinusTwoSD.SkipFontOverride = False
        Me.lblExpMinusTwoSD.SkipForeColorOverride = False
        Me.lblExpMinusTwoSD.TabIndex = 8
        Me.lblExpMinusTwoSD.Text = "-2"
        '
        'lblExpMinusOneSD
        '
        Me.lblExpMinusOneSD.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblExpMinusOneSD.AutoSize = True
        Me.lblExpMinusOneSD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpMinusOneSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblExpMinusOneSD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblExpMinusOneSD.Location = New System.Drawing.Point(223, 5)
        Me.lblExpMinusOneSD.Name = "lblExpMinusOneSD"
        Me.lblExpMinusOneSD.Size = New System.Drawing.Size(19, 16)
        Me.lblExpMinusOneSD.SkipBackColorOverride = False
        Me.lblExpMinusOneSD.SkipFontOverride = False
        Me.lblExpMinusOneSD.SkipForeColorOverride = False
        Me.lblExpMinusOneSD.TabIndex = 9
        Me.lblExpMinusOneSD.Text = "-1"
        '
        'lblExpZeroSD
        '
        Me.lblExpZeroSD.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblExpZeroSD.AutoSize = True
        Me.lblExpZeroSD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpZeroSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblExpZeroSD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblExpZeroSD.Location = New System.Drawing.Point(318, 5)
        Me.lblExpZeroSD.Name = "lblExpZeroSD"
        Me.lblExpZeroSD.Size = New System.Drawing.Size(15, 16)
        Me.lblExpZeroSD.SkipBackColorOverride = False
        Me.lblExpZeroSD.SkipFontOverride = False
        Me.lblExpZeroSD.SkipForeColorOverride = False
        Me.lblExpZeroSD.TabIndex = 10
        Me.lblExpZeroSD.Text = "0"
        '
        'lblExpOneSD
        '
        Me.lblExpOneSD.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblExpOneSD.AutoSize = True
        Me.lblExpOneSD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpOneSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblExpOneSD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblExpOneSD.Location = New System.Drawing.Point(411, 5)
        Me.lblExpOneSD.Name = "lblExpOneSD"
        Me.lblExpOneSD.Size = New System.Drawing.Size(15, 16)
        Me.lblExpOneSD.SkipBackColorOverride = False
        Me.lblExpOneSD.SkipFontOverride = False
        Me.lblExpOneSD.SkipForeColorOverride = False
        Me.lblExpOneSD.TabIndex = 11
        Me.lblExpOneSD.Text = "1"
        '
        'lblExpTwoSD
        '
        Me.lblExpTwoSD.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblExpTwoSD.AutoSize = True
        Me.lblExpTwoSD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpTwoSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblExpTwoSD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblExpTwoSD.Location = New System.Drawing.Point(504, 5)
        Me.lblExpTwoSD.Name = "lblExpTwoSD"
        Me.lblExpTwoSD.Size = New System.Drawing.Size(15, 16)
        Me.lblExpTwoSD.SkipBackColorOverride = False
        Me.lblExpTwoSD.SkipFontOverride = False
        Me.lblExpTwoSD.SkipForeColorOverride = False
        Me.lblExpTwoSD.TabIndex = 12
        Me.lblExpTwoSD.Text = "2"
        '
        'lblExpThreeSD
        '
        Me.lblExpThreeSD.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblExpThreeSD.AutoSize = True
        Me.lblExpThreeSD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpThreeSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblExpThreeSD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblExpThreeSD.Location = New System.Drawing.Point(599, 5)
        Me.lblExpThreeSD.Name = "lblExpThreeSD"
        Me.lblExpThreeSD.Size = New System.Drawing.Size(15, 16)
        Me.lblExpThreeSD.SkipBackColorOverride = False
        Me.lblExpThreeSD.SkipFontOverride = False
        Me.lblExpThreeSD.SkipForeColorOverride = False
        Me.lblExpThreeSD.TabIndex = 13
        Me.lblExpThreeSD.Text = "3"
        '
        'tblpContractSelector
        '
        Me.tblpContractSelector.ColumnCount = 1
        Me.tblpContractSelector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpContractSelector.Controls.Add(Me.tbpMain, 0, 1)
        Me.tblpContractSelector.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.tblpContractSelector.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpContractSelector.Location = New System.Drawing.Point(0, 0)
        Me.tblpContractSelector.Name = "tblpContractSelector"
        Me.tblpContractSelector.RowCount = 2
        Me.tblpContractSelector.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tblpContractSelector.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpContractSelector.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpContractSelector.Size = New System.Drawing.Size(683, 553)
        Me.tblpContractSelector.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 9
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 66.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 71.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblDispFuturePrice, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFuturePrice, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDispCashPrice, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCashPrice, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cboMarket, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblMarket, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cboExchange, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblExchange, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlContractSelector, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(677, 54)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'lblDispFuturePrice
        '
        Me.lblDispFuturePrice.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDispFuturePrice.AutoSize = True
        Me.lblDispFuturePrice.BackColor = System.Drawing.Color.Transparent
        Me.lblDispFuturePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDispFuturePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispFuturePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDispFuturePrice.Location = New System.Drawing.Point(532, 4)
        Me.lblDispFuturePrice.Name = "lblDispFuturePrice"
        Me.lblDispFuturePrice.Size = New System.Drawing.Size(32, 13)
        Me.lblDispFuturePrice.TabIndex = 35
        Me.lblDispFuturePrice.Text = "0.00"
        '
        'lblFuturePrice
        '
        Me.lblFuturePrice.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblFuturePrice.AutoSize = True
        Me.lblFuturePrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblFuturePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFuturePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFuturePrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblFuturePrice.Location = New System.Drawing.Point(420, 4)
        Me.lblFuturePrice.Name = "lblFuturePrice"
        Me.lblFuturePrice.Size = New System.Drawing.Size(64, 13)
        Me.lblFuturePrice.SkipBackColorOverride = False
        Me.lblFuturePrice.SkipFontOverride = False
        Me.lblFuturePrice.SkipForeColorOverride = False
        Me.lblFuturePrice.TabIndex = 34
        Me.lblFuturePrice.Text = "Future Price "
        '
        'lblDispCashPrice
        '
        Me.lblDispCashPrice.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDispCashPrice.AutoSize = True
        Me.lblDispCashPrice.BackColor = System.Drawing.Color.Transparent
        Me.lblDispCashPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDispCashPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispCashPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDispCashPrice.Location = New System.Drawing.Point(381, 4)
        Me.lblDispCashPrice.Name = "lblDispCashPrice"
        Me.lblDispCashPrice.Size = New System.Drawing.Size(32, 13)
        Me.lblDispCashPrice.TabIndex = 33
        Me.lblDispCashPrice.Text = "0.00"
        '
        'lblCashPrice
        '
        Me.lblCashPrice.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCashPrice.AutoSize = True
        Me.lblCashPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblCashPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCashPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCashPrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblCashPrice.Location = New System.Drawing.Point(278, 4)
        Me.lblCashPrice.Name = "lblCashPrice"
        Me.lblCashPrice.Size = New System.Drawing.Size(58, 13)
        Me.lblCashPrice.SkipBackColorOverride = False
        Me.lblCashPrice.SkipFontOverride = False
        Me.lblCashPrice.SkipForeColorOverride = False
        Me.lblCashPrice.TabIndex = 32
        Me.lblCashPrice.Text = "Cash Price "
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(182, 3)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(88, 21)
        Me.cboMarket.TabIndex = 29
        '
        'lblMarket
        '
        Me.lblMarket.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblMarket.Location = New System.Drawing.Point(139, 4)
        Me.lblMarket.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 26
        Me.lblMarket.Text = "Market"
        Me.lblMarket.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(63, 3)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(69, 21)
        Me.cboExchange.TabIndex = 28
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblExchange.Location = New System.Drawing.Point(3, 0)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblExchange.Size = New System.Drawing.Size(49, 21)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 27
        Me.lblExchange.Text = "Exchange"
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlContractSelector
        '
        Me.pnlContractSelector.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.SetColumnSpan(Me.pnlContractSelector, 9)
        Me.pnlContractSelector.Controls.Add(Me.btnGo)
        Me.pnlContractSelector.Controls.Add(Me.ContractSelector1)
        Me.pnlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlContractSelector.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.pnlContractSelector.Location = New System.Drawing.Point(3, 24)
        Me.pnlContractSelector.Name = "pnlContractSelector"
        Me.pnlContractSelector.Size = New System.Drawing.Size(670, 27)
        Me.pnlContractSelector.SkipBackColorOverride = False
        Me.pnlContractSelector.SkipForeColorOverride = False
        Me.pnlContractSelector.TabIndex = 31
        '
        'btnGo
        '
        Me.btnGo.ChangeBackGroundImageAtRunTime = False
        Me.btnGo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGo.Location = New System.Drawing.Point(636, 1)
        Me.btnGo.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.OverrideForeColor = False
        Me.btnGo.Size = New System.Drawing.Size(30, 25)
        Me.btnGo.TabIndex = 31
        Me.btnGo.Text = "Go"
        Me.btnGo.UseVisualStyleBackColor = True
        '
        'ContractSelector1
        '
        Me.ContractSelector1.BackColor = System.Drawing.SystemColors.Control
        Me.ContractSelector1.ChangeStrikeNOptionOnExpiryDate = "True"
        Me.ContractSelector1.ContractSelectorResize = False
        Me.ContractSelector1.ContractSymbol = New String(-1) {}
        Me.ContractSelector1.CurrentToken = 0
        Me.ContractSelector1.DisplayStrikePrice = "-1"
        Me.ContractSelector1.ExpiryDate = ""
        Me.ContractSelector1.ExpiryDates = Nothing
        Me.ContractSelector1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ContractSelector1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.ContractSelector1.InstrumentName = ""
        Me.ContractSelector1.InstrumentNames = Nothing
        Me.ContractSelector1.IsBlankExpiryAllow = False
        Me.ContractSelector1.Location = New System.Drawing.Point(0, 1)
        Me.ContractSelector1.MakeLablesBold = False
        Me.ContractSelector1.MCFMNF = ""
        Me.ContractSelector1.Name = "ContractSelector1"
        Me.ContractSelector1.OptionType = ""
        Me.ContractSelector1.RollOver = ""
        Me.ContractSelector1.SelectFirstExpiryDate = False
        Me.ContractSelector1.SetContractSelectorOwner = False
        Me.ContractSelector1.ShowExpiryDate = True
        Me.ContractSelector1.ShowInstrumentName = True
        Me.ContractSelector1.ShowMultipleStrikePrice = False
        Me.ContractSelector1.ShowNameInSymbol = False
        Me.ContractSelector1.ShowOptionType = True
        Me.ContractSelector1.ShowStrikePrice = True
        Me.ContractSelector1.ShowSymbol = True
        Me.ContractSelector1.Size = New System.Drawing.Size(696, 40)
        Me.ContractSelector1.SkipOverride = False
        Me.ContractSelector1.StrikePrices = Nothing
        Me.ContractSelector1.Symbol = ""
        Me.ContractSelector1.TabIndex = 30
        '
        'frmOptionAid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(683, 575)
        Me.Controls.Add(Me.tblpContractSelector)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MyText = "Option Calculator"
        Me.Name = "frmOptionAid"
        Me.Text = "Option Calculator"
        Me.Controls.SetChildIndex(Me.tblpContractSelector, 0)
        Me.tbpMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.tblpmain.ResumeLayout(False)
        Me.gbInputValue.ResumeLayout(False)
        Me.tblpInputdata.ResumeLayout(False)
        Me.tblpInputdata.PerformLayout()
        Me.grpAutoManual.ResumeLayout(False)
        Me.grpAutoManual.PerformLayout()
        CType(Me.nudVolatility, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbVolatility, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDivRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbDivRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbIntRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIntRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAssetPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbAssetPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpbStock.ResumeLayout(False)
        Me.grpOutputValue.ResumeLayout(False)
        Me.tblpOutputValue.ResumeLayout(False)
        Me.tblpOutputValue.PerformLayout()
        Me.tblpChart.ResumeLayout(False)
        Me.tblpChart.PerformLayout()
        CType(Me.crtPutFairValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.crtCallFairValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.crtCallDelta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.crtPutDelta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.tbplExpactations.ResumeLayout(False)
        CType(Me.crtNormalDistribution, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpExpInputValue.ResumeLayout(False)
        Me.tbplInputData.ResumeLayout(False)
        Me.tbplInputData.PerformLayout()
        CType(Me.nudExpPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbExpPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpIntRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbExpIntRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpDivident, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbExpDivident, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpVolatility, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbExpVolatility, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpFirstTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbExpFirstTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpSecondTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbExpSecondTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpOptionPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbExpOptionPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbExpOptionPriceGoal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpOptionPriceGoal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CmpGroupBox3.ResumeLayout(False)
        Me.CmpGroupBox3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.grpExpAssetChange.ResumeLayout(False)
        Me.tbplExpAssetChange.ResumeLayout(False)
        Me.tbplExpAssetChange.PerformLayout()
        Me.grpProbOfMaking.ResumeLayout(False)
        Me.tbplProbOfMaking.ResumeLayout(False)
        Me.tbplProbOfMaking.PerformLayout()
        Me.grpExpPriceatAllSD.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.tblpContractSelector.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.pnlContractSelector.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
