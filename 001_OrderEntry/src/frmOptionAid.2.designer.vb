Partial Class frmOptionAid
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        ' As in InitializeComponent: a chart setting that Mono's charting lacks is skipped.
        On Error Resume Next

        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
        Dim Legend5 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        Dim Series7 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        ' 
        ' rdoVega
        ' 
        Me.rdoVega.UseVisualStyleBackColor = False
        ' 
        ' txtCallVega
        ' 
        Me.txtCallVega.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCallVega.BackColor = System.Drawing.Color.Transparent
        Me.txtCallVega.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCallVega.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCallVega.Location = New System.Drawing.Point(109, 122)
        Me.txtCallVega.Name = "txtCallVega"
        Me.txtCallVega.Size = New System.Drawing.Size(81, 20)
        Me.txtCallVega.TabIndex = 11
        ' 
        ' txtPutVega
        ' 
        Me.txtPutVega.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPutVega.BackColor = System.Drawing.Color.Transparent
        Me.txtPutVega.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPutVega.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPutVega.Location = New System.Drawing.Point(215, 122)
        Me.txtPutVega.Name = "txtPutVega"
        Me.txtPutVega.Size = New System.Drawing.Size(81, 20)
        Me.txtPutVega.TabIndex = 18
        ' 
        ' txtPutGamma
        ' 
        Me.txtPutGamma.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPutGamma.BackColor = System.Drawing.Color.Transparent
        Me.txtPutGamma.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPutGamma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPutGamma.Location = New System.Drawing.Point(215, 98)
        Me.txtPutGamma.Name = "txtPutGamma"
        Me.txtPutGamma.Size = New System.Drawing.Size(81, 20)
        Me.txtPutGamma.TabIndex = 17
        ' 
        ' txtCallGamma
        ' 
        Me.txtCallGamma.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCallGamma.BackColor = System.Drawing.Color.Transparent
        Me.txtCallGamma.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCallGamma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCallGamma.Location = New System.Drawing.Point(109, 98)
        Me.txtCallGamma.Name = "txtCallGamma"
        Me.txtCallGamma.Size = New System.Drawing.Size(81, 20)
        Me.txtCallGamma.TabIndex = 10
        ' 
        ' txtPutDelta
        ' 
        Me.txtPutDelta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPutDelta.BackColor = System.Drawing.Color.Transparent
        Me.txtPutDelta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPutDelta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPutDelta.Location = New System.Drawing.Point(215, 74)
        Me.txtPutDelta.Name = "txtPutDelta"
        Me.txtPutDelta.Size = New System.Drawing.Size(81, 20)
        Me.txtPutDelta.TabIndex = 16
        ' 
        ' txtCallDelta
        ' 
        Me.txtCallDelta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCallDelta.BackColor = System.Drawing.Color.Transparent
        Me.txtCallDelta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCallDelta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCallDelta.Location = New System.Drawing.Point(109, 74)
        Me.txtCallDelta.Name = "txtCallDelta"
        Me.txtCallDelta.Size = New System.Drawing.Size(81, 20)
        Me.txtCallDelta.TabIndex = 9
        ' 
        ' rdoGamma
        ' 
        Me.rdoGamma.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.rdoGamma.BackColor = System.Drawing.SystemColors.Control
        Me.rdoGamma.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Me.rdoGamma.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.rdoGamma.Location = New System.Drawing.Point(40, 99)
        Me.rdoGamma.Name = "rdoGamma"
        Me.rdoGamma.Size = New System.Drawing.Size(63, 17)
        Me.rdoGamma.SkipBackColorOverride = False
        Me.rdoGamma.SkipFontOverride = False
        Me.rdoGamma.SkipForeColorOverride = False
        Me.rdoGamma.TabIndex = 22
        Me.rdoGamma.TabStop = True
        Me.rdoGamma.Text = "Gamma "
        Me.rdoGamma.UseVisualStyleBackColor = False
        ' 
        ' rdoDelta
        ' 
        Me.rdoDelta.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.rdoDelta.BackColor = System.Drawing.SystemColors.Control
        Me.rdoDelta.Checked = True
        Me.rdoDelta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Me.rdoDelta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.rdoDelta.Location = New System.Drawing.Point(40, 75)
        Me.rdoDelta.Name = "rdoDelta"
        Me.rdoDelta.Size = New System.Drawing.Size(63, 17)
        Me.rdoDelta.SkipBackColorOverride = False
        Me.rdoDelta.SkipFontOverride = False
        Me.rdoDelta.SkipForeColorOverride = False
        Me.rdoDelta.TabIndex = 21
        Me.rdoDelta.TabStop = True
        Me.rdoDelta.Text = "Delta "
        Me.rdoDelta.UseVisualStyleBackColor = False
        ' 
        ' lblDispCallBidAsk
        ' 
        Me.lblDispCallBidAsk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDispCallBidAsk.AutoSize = True
        Me.lblDispCallBidAsk.BackColor = System.Drawing.SystemColors.Control
        Me.lblDispCallBidAsk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDispCallBidAsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Me.lblDispCallBidAsk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblDispCallBidAsk.Location = New System.Drawing.Point(109, 53)
        Me.lblDispCallBidAsk.Name = "lblDispCallBidAsk"
        Me.lblDispCallBidAsk.Size = New System.Drawing.Size(30, 13)
        Me.lblDispCallBidAsk.SkipBackColorOverride = False
        Me.lblDispCallBidAsk.SkipFontOverride = False
        Me.lblDispCallBidAsk.SkipForeColorOverride = False
        Me.lblDispCallBidAsk.TabIndex = 31
        Me.lblDispCallBidAsk.Text = "0 / 0"
        ' 
        ' lblDispPutBidAsk
        ' 
        Me.lblDispPutBidAsk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDispPutBidAsk.AutoSize = True
        Me.lblDispPutBidAsk.BackColor = System.Drawing.SystemColors.Control
        Me.lblDispPutBidAsk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDispPutBidAsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Me.lblDispPutBidAsk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblDispPutBidAsk.Location = New System.Drawing.Point(215, 53)
        Me.lblDispPutBidAsk.Name = "lblDispPutBidAsk"
        Me.lblDispPutBidAsk.Size = New System.Drawing.Size(30, 13)
        Me.lblDispPutBidAsk.SkipBackColorOverride = False
        Me.lblDispPutBidAsk.SkipFontOverride = False
        Me.lblDispPutBidAsk.SkipForeColorOverride = False
        Me.lblDispPutBidAsk.TabIndex = 32
        Me.lblDispPutBidAsk.Text = "0 / 0"
        ' 
        ' lblFairValue
        ' 
        Me.lblFairValue.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblFairValue.AutoSize = True
        Me.lblFairValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblFairValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFairValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Me.lblFairValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblFairValue.Location = New System.Drawing.Point(46, 29)
        Me.lblFairValue.Name = "lblFairValue"
        Me.lblFairValue.Size = New System.Drawing.Size(57, 13)
        Me.lblFairValue.SkipBackColorOverride = False
        Me.lblFairValue.SkipFontOverride = False
        Me.lblFairValue.SkipForeColorOverride = False
        Me.lblFairValue.TabIndex = 1
        Me.lblFairValue.Text = "Fair Value "
        ' 
        ' lblGreeks
        ' 
        Me.lblGreeks.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblGreeks.AutoSize = True
        Me.lblGreeks.BackColor = System.Drawing.SystemColors.Control
        Me.lblGreeks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGreeks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Me.lblGreeks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblGreeks.Location = New System.Drawing.Point(32, 5)
        Me.lblGreeks.Name = "lblGreeks"
        Me.lblGreeks.Size = New System.Drawing.Size(41, 13)
        Me.lblGreeks.SkipBackColorOverride = False
        Me.lblGreeks.SkipFontOverride = False
        Me.lblGreeks.SkipForeColorOverride = False
        Me.lblGreeks.TabIndex = 2
        Me.lblGreeks.Text = "Greeks"
        Me.lblGreeks.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' txtCallFairValue
        ' 
        Me.txtCallFairValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCallFairValue.BackColor = System.Drawing.Color.Transparent
        Me.txtCallFairValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCallFairValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCallFairValue.Location = New System.Drawing.Point(109, 26)
        Me.txtCallFairValue.Name = "txtCallFairValue"
        Me.txtCallFairValue.Size = New System.Drawing.Size(81, 20)
        Me.txtCallFairValue.TabIndex = 8
        ' 
        ' lblCallValue
        ' 
        Me.lblCallValue.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCallValue.AutoSize = True
        Me.lblCallValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblCallValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCallValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Me.lblCallValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblCallValue.Location = New System.Drawing.Point(132, 5)
        Me.lblCallValue.Name = "lblCallValue"
        Me.lblCallValue.Size = New System.Drawing.Size(54, 13)
        Me.lblCallValue.SkipBackColorOverride = False
        Me.lblCallValue.SkipFontOverride = False
        Me.lblCallValue.SkipForeColorOverride = False
        Me.lblCallValue.TabIndex = 14
        Me.lblCallValue.Text = "Call Value"
        Me.lblCallValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' txtPutFairValue
        ' 
        Me.txtPutFairValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPutFairValue.BackColor = System.Drawing.Color.Transparent
        Me.txtPutFairValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPutFairValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPutFairValue.Location = New System.Drawing.Point(215, 26)
        Me.txtPutFairValue.Name = "txtPutFairValue"
        Me.txtPutFairValue.Size = New System.Drawing.Size(81, 20)
        Me.txtPutFairValue.TabIndex = 26
        ' 
        ' lblPutValue
        ' 
        Me.lblPutValue.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPutValue.AutoSize = True
        Me.lblPutValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblPutValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPutValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Me.lblPutValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblPutValue.Location = New System.Drawing.Point(239, 5)
        Me.lblPutValue.Name = "lblPutValue"
        Me.lblPutValue.Size = New System.Drawing.Size(53, 13)
        Me.lblPutValue.SkipBackColorOverride = False
        Me.lblPutValue.SkipFontOverride = False
        Me.lblPutValue.SkipForeColorOverride = False
        Me.lblPutValue.TabIndex = 15
        Me.lblPutValue.Text = "Put Value"
        Me.lblPutValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' tblpChart
        ' 
        Me.tblpChart.ColumnCount = 2
        Me.tblpmain.SetColumnSpan(Me.tblpChart, 2)
        Me.tblpChart.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50))
        Me.tblpChart.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50))
        Me.tblpChart.Controls.Add(Me.crtPutFairValue, 0, 3)
        Me.tblpChart.Controls.Add(Me.crtCallFairValue, 0, 1)
        Me.tblpChart.Controls.Add(Me.crtCallDelta, 1, 1)
        Me.tblpChart.Controls.Add(Me.crtPutDelta, 1, 3)
        Me.tblpChart.Controls.Add(Me.lblChartCallDelta, 1, 0)
        Me.tblpChart.Controls.Add(Me.lblChartCallFairValue, 0, 0)
        Me.tblpChart.Controls.Add(Me.lblChartPutFairValue, 0, 2)
        Me.tblpChart.Controls.Add(Me.lblChartPutDelta, 1, 2)
        Me.tblpChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpChart.Location = New System.Drawing.Point(3, 225)
        Me.tblpChart.Name = "tblpChart"
        Me.tblpChart.RowCount = 4
        Me.tblpChart.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20))
        Me.tblpChart.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50))
        Me.tblpChart.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20))
        Me.tblpChart.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50))
        Me.tblpChart.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20))
        Me.tblpChart.Size = New System.Drawing.Size(655, 217)
        Me.tblpChart.TabIndex = 3
        ' 
        ' crtPutFairValue
        ' 
        Me.crtPutFairValue.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(193, Byte), Integer))
        Me.crtPutFairValue.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        Me.crtPutFairValue.BorderlineColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(1, Byte), Integer))
        Me.crtPutFairValue.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.crtPutFairValue.BorderlineWidth = 2
        ChartArea1.Area3DStyle.Inclination = 40
        ChartArea1.Area3DStyle.IsClustered = True
        ChartArea1.Area3DStyle.IsRightAngleAxes = False
        ChartArea1.Area3DStyle.LightStyle = System.Windows.Forms.DataVisualization.Charting.LightStyle.Realistic
        ChartArea1.Area3DStyle.Perspective = 9
        ChartArea1.Area3DStyle.Rotation = 25
        ChartArea1.Area3DStyle.WallWidth = 3
        ChartArea1.AxisX.LabelAutoFitMaxFontSize = 6
        ChartArea1.AxisX.LabelStyle.Font = New System.Drawing.Font("Trebuchet MS", 8.25F, System.Drawing.FontStyle.Bold)
        ChartArea1.AxisX.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea1.AxisX.MajorGrid.Enabled = False
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea1.AxisX.MaximumAutoSize = 15
        ChartArea1.AxisY.LabelAutoFitMaxFontSize = 6
        ChartArea1.AxisY.LabelStyle.Font = New System.Drawing.Font("Trebuchet MS", 8.25F, System.Drawing.FontStyle.Bold)
        ChartArea1.AxisY.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea1.AxisY.MajorGrid.Enabled = False
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea1.AxisY.MaximumAutoSize = 20
        ChartArea1.BackColor = System.Drawing.Color.OldLace
        ChartArea1.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        ChartArea1.BackSecondaryColor = System.Drawing.Color.White
        ChartArea1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea1.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea1.Name = "PutFairValue"
        ChartArea1.ShadowColor = System.Drawing.Color.Transparent
        Me.crtPutFairValue.ChartAreas.Add(ChartArea1)
        Me.crtPutFairValue.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.BackColor = System.Drawing.Color.Transparent
        Legend1.Enabled = False
        Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25F, System.Drawing.FontStyle.Bold)
        Legend1.IsTextAutoFit = False
        Legend1.Name = "Default"
        Me.crtPutFairValue.Legends.Add(Legend1)
        Me.crtPutFairValue.Location = New System.Drawing.Point(3, 131)
        Me.crtPutFairValue.Name = "crtPutFairValue"
        Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        Series1.BorderWidth = 3
        Series1.ChartArea = "PutFairValue"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
        Series1.CustomProperties = "LabelStyle=Top"
        Series1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Series1.IsValueShownAsLabel = True
        Series1.IsXValueIndexed = True
        Series1.LabelFormat = "0.0000"
        Series1.Legend = "Default"
        Series1.MarkerBorderWidth = 2
        Series1.MarkerSize = 4
        Series1.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Triangle
        Series1.Name = "seriesPutFairValue"
        Series1.ShadowColor = System.Drawing.Color.Black
        Series1.ShadowOffset = 2
        Series1.SmartLabelStyle.MaxMovingDistance = 20
        Series1.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Double
        Series1.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Double
        Me.crtPutFairValue.Series.Add(Series1)
        Me.crtPutFairValue.Size = New System.Drawing.Size(321, 83)
        Me.crtPutFairValue.TabIndex = 13
        ' 
        ' crtCallFairValue
        ' 
        Me.crtCallFairValue.BackColor = System.Drawing.Color.WhiteSmoke
        Me.crtCallFairValue.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        Me.crtCallFairValue.BackSecondaryColor = System.Drawing.Color.White
        Me.crtCallFairValue.BorderlineColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.crtCallFairValue.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.crtCallFairValue.BorderlineWidth = 2
        ChartArea2.Area3DStyle.Inclination = 15
        ChartArea2.Area3DStyle.IsClustered = True
        ChartArea2.Area3DStyle.IsRightAngleAxes = False
        ChartArea2.Area3DStyle.Perspective = 10
        ChartArea2.Area3DStyle.Rotation = 10
        ChartArea2.Area3DStyle.WallWidth = 0
        ChartArea2.AxisX.LabelAutoFitMaxFontSize = 6
        ChartArea2.AxisX.LabelAutoFitStyle = System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.IncreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.WordWrap
        ChartArea2.AxisX.LabelStyle.Font = New System.Drawing.Font("Trebuchet MS", 8.25F, System.Drawing.FontStyle.Bold)
        ChartArea2.AxisX.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea2.AxisX.MajorGrid.Enabled = False
        ChartArea2.AxisX.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea2.AxisX.MaximumAutoSize = 20
        ChartArea2.AxisX.ScrollBar.LineColor = System.Drawing.Color.Black
        ChartArea2.AxisX.ScrollBar.Size = 10
        ChartArea2.AxisY.LabelAutoFitMaxFontSize = 6
        ChartArea2.AxisY.LabelStyle.Font = New System.Drawing.Font("Trebuchet MS", 8.25F, System.Drawing.FontStyle.Bold)
        ChartArea2.AxisY.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea2.AxisY.MajorGrid.Enabled = False
        ChartArea2.AxisY.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea2.AxisY.MaximumAutoSize = 20
        ChartArea2.AxisY.ScrollBar.LineColor = System.Drawing.Color.Black
        ChartArea2.AxisY.ScrollBar.Size = 10
        ChartArea2.BackColor = System.Drawing.Color.Gainsboro
        ChartArea2.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        ChartArea2.BackSecondaryColor = System.Drawing.Color.White
        ChartArea2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea2.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea2.Name = "CallFairValue"
        ChartArea2.ShadowColor = System.Drawing.Color.Transparent
        Me.crtCallFairValue.ChartAreas.Add(ChartArea2)
        Me.crtCallFairValue.Dock = System.Windows.Forms.DockStyle.Fill
        Legend2.BackColor = System.Drawing.Color.Transparent
        Legend2.Enabled = False
        Legend2.Font = New System.Drawing.Font("Trebuchet MS", 8.25F, System.Drawing.FontStyle.Bold)
        Legend2.IsTextAutoFit = False
        Legend2.Name = "Default"
        Me.crtCallFairValue.Legends.Add(Legend2)
        Me.crtCallFairValue.Location = New System.Drawing.Point(1, 21)
        Me.crtCallFairValue.Margin = New System.Windows.Forms.Padding(1)
        Me.crtCallFairValue.Name = "crtCallFairValue"
        Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        Series2.BorderWidth = 3
        Series2.ChartArea = "CallFairValue"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series2.Color = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(10, Byte), Integer))
        Series2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Series2.IsValueShownAsLabel = True
        Series2.IsXValueIndexed = True
        Series2.LabelFormat = "0.0000"
        Series2.Legend = "Default"
        Series2.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Triangle
        Series2.Name = "seriesCallFairValue"
        Series2.ShadowColor = System.Drawing.Color.BlanchedAlmond
        Series2.ShadowOffset = 2
        Series2.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Double
        Series2.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Double
        Me.crtCallFairValue.Series.Add(Series2)
        Me.crtCallFairValue.Size = New System.Drawing.Size(325, 86)
        Me.crtCallFairValue.TabIndex = 12
        ' 
        ' crtCallDelta
        ' 
        Me.crtCallDelta.BackColor = System.Drawing.Color.WhiteSmoke
        Me.crtCallDelta.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        Me.crtCallDelta.BackSecondaryColor = System.Drawing.Color.White
        Me.crtCallDelta.BorderlineColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.crtCallDelta.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.crtCallDelta.BorderlineWidth = 2
        ChartArea3.Area3DStyle.Inclination = 15
        ChartArea3.Area3DStyle.IsClustered = True
        ChartArea3.Area3DStyle.IsRightAngleAxes = False
        ChartArea3.Area3DStyle.Perspective = 10
        ChartArea3.Area3DStyle.Rotation = 10
        ChartArea3.Area3DStyle.WallWidth = 0
        ChartArea3.AxisX.LabelAutoFitMaxFontSize = 6
        ChartArea3.AxisX.LabelAutoFitStyle = System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.IncreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.WordWrap
        ChartArea3.AxisX.LabelStyle.Font = New System.Drawing.Font("Trebuchet MS", 8.25F, System.Drawing.FontStyle.Bold)
        ChartArea3.AxisX.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea3.AxisX.MajorGrid.Enabled = False
        ChartArea3.AxisX.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea3.AxisX.MaximumAutoSize = 20
        ChartArea3.AxisX.ScrollBar.LineColor = System.Drawing.Color.Black
        ChartArea3.AxisX.ScrollBar.Size = 10
        ChartArea3.AxisY.LabelAutoFitMaxFontSize = 6
        ChartArea3.AxisY.LabelStyle.Font = New System.Drawing.Font("Trebuchet MS", 8.25F, System.Drawing.FontStyle.Bold)
        ChartArea3.AxisY.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea3.AxisY.MajorGrid.Enabled = False
        ChartArea3.AxisY.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea3.AxisY.MaximumAutoSize = 20
        ChartArea3.AxisY.ScrollBar.LineColor = System.Drawing.Color.Black
        ChartArea3.AxisY.ScrollBar.Size = 10
        ChartArea3.BackColor = System.Drawing.Color.Gainsboro
        ChartArea3.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        ChartArea3.BackSecondaryColor = System.Drawing.Color.White
        ChartArea3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea3.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea3.Name = "CallDelta"
        ChartArea3.ShadowColor = System.Drawing.Color.Transparent
        Me.crtCallDelta.ChartAreas.Add(ChartArea3)
        Me.crtCallDelta.Dock = System.Windows.Forms.DockStyle.Fill
        Legend3.BackColor = System.Drawing.Color.Transparent
        Legend3.Enabled = False
        Legend3.Font = New System.Drawing.Font("Trebuchet MS", 8.25F, System.Drawing.FontStyle.Bold)
        Legend3.IsTextAutoFit = False
        Legend3.Name = "Default"
        Me.crtCallDelta.Legends.Add(Legend3)
        Me.crtCallDelta.Location = New System.Drawing.Point(328, 21)
        Me.crtCallDelta.Margin = New System.Windows.Forms.Padding(1)
        Me.crtCallDelta.Name = "crtCallDelta"
        Series3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        Series3.BorderWidth = 3
        Series3.ChartArea = "CallDelta"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series3.Color = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(10, Byte), Integer))
        Series3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Series3.IsValueShownAsLabel = True
        Series3.IsXValueIndexed = True
        Series3.LabelFormat = "0.0000"
        Series3.Legend = "Default"
        Series3.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Triangle
        Series3.Name = "seriesCallDelta"
        Series3.ShadowColor = System.Drawing.Color.BlanchedAlmond
        Series3.ShadowOffset = 2
        Series3.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Double
        Series3.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Double
        Me.crtCallDelta.Series.Add(Series3)
        Me.crtCallDelta.Size = New System.Drawing.Size(326, 86)
        Me.crtCallDelta.TabIndex = 11
        ' 
        ' crtPutDelta
        ' 
        Me.crtPutDelta.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(193, Byte), Integer))
        Me.crtPutDelta.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        Me.crtPutDelta.BorderlineColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(1, Byte), Integer))
        Me.crtPutDelta.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.crtPutDelta.BorderlineWidth = 2
        ChartArea4.Area3DStyle.Inclination = 40
        ChartArea4.Area3DStyle.IsClustered = True
        ChartArea4.Area3DStyle.IsRightAngleAxes = False
        ChartArea4.Area3DStyle.LightStyle = System.Windows.Forms.DataVisualization.Charting.LightStyle.Realistic
        ChartArea4.Area3DStyle.Perspective = 9
        ChartArea4.Area3DStyle.Rotation = 25
        ChartArea4.Area3DStyle.WallWidth = 3
        ChartArea4.AxisX.LabelAutoFitMaxFontSize = 6
        ChartArea4.AxisX.LabelStyle.Font = New System.Drawing.Font("Trebuchet MS", 8.25F, System.Drawing.FontStyle.Bold)
        ChartArea4.AxisX.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea4.AxisX.MajorGrid.Enabled = False
        ChartArea4.AxisX.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea4.AxisX.MaximumAutoSize = 15
        ChartArea4.AxisY.LabelAutoFitMaxFontSize = 6
        ChartArea4.AxisY.LabelStyle.Font = New System.Drawing.Font("Trebuchet MS", 8.25F, System.Drawing.FontStyle.Bold)
        ChartArea4.AxisY.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea4.AxisY.MajorGrid.Enabled = False
        ChartArea4.AxisY.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea4.AxisY.MaximumAutoSize = 20
        ChartArea4.BackColor = System.Drawing.Color.OldLace
        ChartArea4.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        ChartArea4.BackSecondaryColor = System.Drawing.Color.White
        ChartArea4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea4.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea4.Name = "PutDelta"
        ChartArea4.ShadowColor = System.Drawing.Color.Transparent
        Me.crtPutDelta.ChartAreas.Add(ChartArea4)
        Me.crtPutDelta.Dock = System.Windows.Forms.DockStyle.Fill
        Legend4.BackColor = System.Drawing.Color.Transparent
        Legend4.Enabled = False
        Legend4.Font = New System.Drawing.Font("Trebuchet MS", 8.25F, System.Drawing.FontStyle.Bold)
        Legend4.IsTextAutoFit = False
        Legend4.Name = "Default"
        Me.crtPutDelta.Legends.Add(Legend4)
        Me.crtPutDelta.Location = New System.Drawing.Point(330, 131)
        Me.crtPutDelta.Name = "crtPutDelta"
        Series4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        Series4.BorderWidth = 3
        Series4.ChartArea = "PutDelta"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series4.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
        Series4.CustomProperties = "LabelStyle=Top"
        Series4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Series4.IsValueShownAsLabel = True
        Series4.IsXValueIndexed = True
        Series4.LabelFormat = "0.0000"
        Series4.Legend = "Default"
        Series4.MarkerBorderWidth = 2
        Series4.MarkerSize = 4
        Series4.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Triangle
        Series4.Name = "seriesPutDelta"
        Series4.ShadowColor = System.Drawing.Color.Black
        Series4.ShadowOffset = 2
        Series4.SmartLabelStyle.MaxMovingDistance = 20
        Series4.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Double
        Series4.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Double
        Me.crtPutDelta.Series.Add(Series4)
        Me.crtPutDelta.Size = New System.Drawing.Size(322, 83)
        Me.crtPutDelta.TabIndex = 10
        ' 
        ' lblChartCallDelta
        ' 
        Me.lblChartCallDelta.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblChartCallDelta.AutoSize = True
        Me.lblChartCallDelta.BackColor = System.Drawing.SystemColors.Control
        Me.lblChartCallDelta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblChartCallDelta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Me.lblChartCallDelta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblChartCallDelta.Location = New System.Drawing.Point(462, 3)
        Me.lblChartCallDelta.Name = "lblChartCallDelta"
        Me.lblChartCallDelta.Size = New System.Drawing.Size(58, 13)
        Me.lblChartCallDelta.SkipBackColorOverride = False
        Me.lblChartCallDelta.SkipFontOverride = False
        Me.lblChartCallDelta.SkipForeColorOverride = False
        Me.lblChartCallDelta.TabIndex = 3
        Me.lblChartCallDelta.Text = "Delta (Call)"
        ' 
        ' lblChartCallFairValue
        ' 
        Me.lblChartCallFairValue.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblChartCallFairValue.AutoSize = True
        Me.lblChartCallFairValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblChartCallFairValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblChartCallFairValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Me.lblChartCallFairValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblChartCallFairValue.Location = New System.Drawing.Point(123, 3)
        Me.lblChartCallFairValue.Name = "lblChartCallFairValue"
        Me.lblChartCallFairValue.Size = New System.Drawing.Size(80, 13)
        Me.lblChartCallFairValue.SkipBackColorOverride = False
        Me.lblChartCallFairValue.SkipFontOverride = False
        Me.lblChartCallFairValue.SkipForeColorOverride = False
        Me.lblChartCallFairValue.TabIndex = 2
        Me.lblChartCallFairValue.Text = "Fair Value (Call)"
        ' 
        ' lblChartPutFairValue
        ' 
        Me.lblChartPutFairValue.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblChartPutFairValue.AutoSize = True
        Me.lblChartPutFairValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblChartPutFairValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblChartPutFairValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Me.lblChartPutFairValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblChartPutFairValue.Location = New System.Drawing.Point(124, 111)
        Me.lblChartPutFairValue.Name = "lblChartPutFairValue"
        Me.lblChartPutFairValue.Size = New System.Drawing.Size(79, 13)
        Me.lblChartPutFairValue.SkipBackColorOverride = False
        Me.lblChartPutFairValue.SkipFontOverride = False
        Me.lblChartPutFairValue.SkipForeColorOverride = False
        Me.lblChartPutFairValue.TabIndex = 6
        Me.lblChartPutFairValue.Text = "Fair Value (Put)"
        ' 
        ' lblChartPutDelta
        ' 
        Me.lblChartPutDelta.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblChartPutDelta.AutoSize = True
        Me.lblChartPutDelta.BackColor = System.Drawing.SystemColors.Control
        Me.lblChartPutDelta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblChartPutDelta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Me.lblChartPutDelta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblChartPutDelta.Location = New System.Drawing.Point(462, 111)
        Me.lblChartPutDelta.Name = "lblChartPutDelta"
        Me.lblChartPutDelta.Size = New System.Drawing.Size(57, 13)
        Me.lblChartPutDelta.SkipBackColorOverride = False
        Me.lblChartPutDelta.SkipFontOverride = False
        Me.lblChartPutDelta.SkipForeColorOverride = False
        Me.lblChartPutDelta.TabIndex = 7
        Me.lblChartPutDelta.Text = "Delta (Put)"
        ' 
        ' TabPage3
        ' 
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage3.Controls.Add(Me.tbplExpactations)
        Me.TabPage3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold)
        Me.TabPage3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPage3.Location = New System.Drawing.Point(4, 30)
        Me.TabPage3.MyText = "Probability/Expectation   "
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.ShowCloseButton = False
        Me.TabPage3.Size = New System.Drawing.Size(669, 453)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Probability/Expectation   "
        ' 
        ' tbplExpactations
        ' 
        Me.tbplExpactations.ColumnCount = 2
        Me.tbplExpactations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50))
        Me.tbplExpactations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50))
        Me.tbplExpactations.Controls.Add(Me.crtNormalDistribution, 1, 0)
        Me.tbplExpactations.Controls.Add(Me.grpExpInputValue, 0, 0)
        Me.tbplExpactations.Controls.Add(Me.TableLayoutPanel2, 1, 1)
        Me.tbplExpactations.Controls.Add(Me.grpExpPriceatAllSD, 0, 2)
        Me.tbplExpactations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbplExpactations.Location = New System.Drawing.Point(0, 0)
        Me.tbplExpactations.Name = "tbplExpactations"
        Me.tbplExpactations.RowCount = 4
        Me.tbplExpactations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 39.94638F))
        Me.tbplExpactations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.05362F))
        Me.tbplExpactations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 77))
        Me.tbplExpactations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20))
        Me.tbplExpactations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20))
        Me.tbplExpactations.Size = New System.Drawing.Size(667, 451)
        Me.tbplExpactations.TabIndex = 0
        ' 
        ' crtNormalDistribution
        ' 
        Me.crtNormalDistribution.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(193, Byte), Integer))
        Me.crtNormalDistribution.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        Me.crtNormalDistribution.BorderlineColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(1, Byte), Integer))
        Me.crtNormalDistribution.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.crtNormalDistribution.BorderlineWidth = 2
        ChartArea5.Area3DStyle.Inclination = 40
        ChartArea5.Area3DStyle.IsClustered = True
        ChartArea5.Area3DStyle.IsRightAngleAxes = False
        ChartArea5.Area3DStyle.LightStyle = System.Windows.Forms.DataVisualization.Charting.LightStyle.Realistic
        ChartArea5.Area3DStyle.Perspective = 9
        ChartArea5.Area3DStyle.Rotation = 25
        ChartArea5.Area3DStyle.WallWidth = 3
        ChartArea5.AxisX.LabelAutoFitMaxFontSize = 6
        ChartArea5.AxisX.LabelStyle.Font = New System.Drawing.Font("Trebuchet MS", 8.25F, System.Drawing.FontStyle.Bold)
        ChartArea5.AxisX.LabelStyle.Format = "0.0000"
        ChartArea5.AxisX.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea5.AxisX.MajorGrid.Enabled = False
        ChartArea5.AxisX.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea5.AxisX.MaximumAutoSize = 15
        ChartArea5.AxisY.LabelAutoFitMaxFontSize = 6
        ChartArea5.AxisY.LabelStyle.Font = New System.Drawing.Font("Trebuchet MS", 8.25F, System.Drawing.FontStyle.Bold)
        ChartArea5.AxisY.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea5.AxisY.MajorGrid.Enabled = False
        ChartArea5.AxisY.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea5.AxisY.MaximumAutoSize = 20
        ChartArea5.BackColor = System.Drawing.Color.OldLace
        ChartArea5.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        ChartArea5.BackSecondaryColor = System.Drawing.Color.White
        ChartArea5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ChartArea5.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea5.Name = "NormalDistribution"
        ChartArea5.ShadowColor = System.Drawing.Color.Transparent
        Me.crtNormalDistribution.ChartAreas.Add(ChartArea5)
        Me.crtNormalDistribution.Dock = System.Windows.Forms.DockStyle.Fill
        Legend5.BackColor = System.Drawing.Color.Transparent
        Legend5.Enabled = False
        Legend5.Font = New System.Drawing.Font("Trebuchet MS", 8.25F, System.Drawing.FontStyle.Bold)
        Legend5.IsTextAutoFit = False
        Legend5.Name = "Default"
        Me.crtNormalDistribution.Legends.Add(Legend5)
        Me.crtNormalDistribution.Location = New System.Drawing.Point(336, 3)
        Me.crtNormalDistribution.Name = "crtNormalDistribution"
        Series5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        Series5.BorderWidth = 3
        Series5.ChartArea = "NormalDistribution"
        Series5.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series5.Color = System.Drawing.Color.Navy
        Series5.CustomProperties = "LabelStyle=Top"
        Series5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Series5.LabelFormat = "0.0000"
        Series5.Legend = "Default"
        Series5.MarkerSize = 1
        Series5.Name = "seriesNormalDistribution"
        Series5.ShadowColor = System.Drawing.Color.Black
        Series5.SmartLabelStyle.MaxMovingDistance = 20
        Series5.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Double
        Series5.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Double
        Series6.ChartArea = "NormalDistribution"
        Series6.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea
        Series6.Color = System.Drawing.Color.IndianRed
        Series6.Legend = "Default"
        Series6.Name = "seriesDownArea"
        Series6.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Double
        Series6.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Double
        Series7.ChartArea = "NormalDistribution"
        Series7.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea
        Series7.Color = System.Drawing.Color.CornflowerBlue
        Series7.Legend = "Default"
        Series7.Name = "seriesUpArea"
        Series7.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Double
        Series7.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Double
        Me.crtNormalDistribution.Series.Add(Series5)
        Me.crtNormalDistribution.Series.Add(Series6)
        Me.crtNormalDistribution.Series.Add(Series7)
        Me.crtNormalDistribution.Size = New System.Drawing.Size(328, 135)
        Me.crtNormalDistribution.TabIndex = 39
        ' 
        ' grpExpInputValue
        ' 
        Me.grpExpInputValue.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpExpInputValue.Controls.Add(Me.tbplInputData)
        Me.grpExpInputValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpExpInputValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpExpInputValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Me.grpExpInputValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.grpExpInputValue.Location = New System.Drawing.Point(3, 3)
        Me.grpExpInputValue.Name = "grpExpInputValue"
        Me.tbplExpactations.SetRowSpan(Me.grpExpInputValue, 2)
        Me.grpExpInputValue.Size = New System.Drawing.Size(327, 347)
        Me.grpExpInputValue.SkipBackColorOverride = False
        Me.grpExpInputValue.SkipFontOverride = False
        Me.grpExpInputValue.SkipForeColorOverride = False
        Me.grpExpInputValue.TabIndex = 3
        Me.grpExpInputValue.TabStop = False
        Me.grpExpInputValue.Text = " Input Value"
        ' 
        ' tbplInputData
        ' 
        Me.tbplInputData.ColumnCount = 3
        Me.tbplInputData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100))
        Me.tbplInputData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86))
        Me.tbplInputData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 165))
        Me.tbplInputData.Controls.Add(Me.lblExpCustomValue, 2, 0)
        Me.tbplInputData.Controls.Add(Me.lblExpPrice, 0, 1)
        Me.tbplInputData.Controls.Add(Me.nudExpPrice, 1, 1)
        Me.tbplInputData.Controls.Add(Me.tkbExpPrice, 2, 1)
        Me.tbplInputData.Controls.Add(Me.lblExpStrikePrice, 0, 2)
        Me.tbplInputData.Controls.Add(Me.txtExpStrikePrice, 1, 2)
        Me.tbplInputData.Controls.Add(Me.lblExpDayToExpire, 0, 3)
        Me.tbplInputData.Controls.Add(Me.txtExpDayToExpire, 1, 3)
        Me.tbplInputData.Controls.Add(Me.lblExpIntRate, 0, 4)
        Me.tbplInputData.Controls.Add(Me.nudExpIntRate, 1, 4)
        Me.tbplInputData.Controls.Add(Me.tkbExpIntRate, 2, 4)
        Me.tbplInputData.Controls.Add(Me.llblExpDivident, 0, 5)
        Me.tbplInputData.Controls.Add(Me.nudExpDivident, 1, 5)
        Me.tbplInputData.Controls.Add(Me.tkbExpDivident, 2, 5)
        Me.tbplInputData.Controls.Add(Me.lblExpVolatility, 0, 6)
        Me.tbplInputData.Controls.Add(Me.nudExpVolatility, 1, 6)
        Me.tbplInputData.Controls.Add(Me.tkbExpVolatility, 2, 6)
        Me.tbplInputData.Controls.Add(Me.lblExpFirstTarget, 0, 7)
        Me.tbplInputData.Controls.Add(Me.nudExpFirstTarget, 1, 7)
        Me.tbplInputData.Controls.Add(Me.tkbExpFirstTarget, 2, 7)
        Me.tbplInputData.Controls.Add(Me.lblExpSecondTarget, 0, 8)
        Me.tbplInputData.Controls.Add(Me.nudExpSecondTarget, 1, 8)
        Me.tbplInputData.Controls.Add(Me.tkbExpSecondTarget, 2, 8)
        Me.tbplInputData.Controls.Add(Me.lblExpOptionPrice, 0, 9)
        Me.tbplInputData.Controls.Add(Me.nudExpOptionPrice, 1, 9)
        Me.tbplInputData.Controls.Add(Me.tkbExpOptionPrice, 2, 9)
        Me.tbplInputData.Controls.Add(Me.tkbExpOptionPriceGoal, 2, 10)
        Me.tbplInputData.Controls.Add(Me.nudExpOptionPriceGoal, 1, 10)
        Me.tbplInputData.Controls.Add(Me.lblExpOptionPriceGoal, 0, 10)
        Me.tbplInputData.Controls.Add(Me.CmpGroupBox3, 0, 11)
        Me.tbplInputData.Controls.Add(Me.btnExpCalculate, 2, 11)
        Me.tbplInputData.Location = New System.Drawing.Point(3, 16)
        Me.tbplInputData.Name = "tbplInputData"
        Me.tbplInputData.RowCount = 12
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333332F))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333332F))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333332F))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333332F))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333332F))
        Me.tbplInputData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333332F))
    End Sub
End Class
