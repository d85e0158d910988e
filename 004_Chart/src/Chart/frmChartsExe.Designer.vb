Namespace Chart
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChartsExe

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbChartDataType As GUI.cmpCombobox
    Friend WithEvents lblChartDataType As GUI.cmpLabel
    Friend WithEvents ImgList As System.Windows.Forms.ImageList
    Friend WithEvents lblWindowStyle As GUI.cmpLabel
    Friend WithEvents cboWinStyle As GUI.cmpCombobox
    Friend WithEvents lblFrndt As GUI.cmpLabel
    Friend WithEvents FrmDt As System.Windows.Forms.DateTimePicker
    Friend WithEvents todt As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTodt As GUI.cmpLabel
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents pnlFilter As GUI.cmpPanel
    Friend WithEvents TbFilter As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TbSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TbPreview As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TbPrint As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TbCharts As System.Windows.Forms.ToolStrip
    Friend WithEvents CboIntraData As GUI.cmpCombobox
    Friend WithEvents IsTop As System.Windows.Forms.ToolStripButton
    Friend WithEvents ShowNHideFormBorderNFilterPanel As System.Windows.Forms.ToolStripButton
    Friend WithEvents mntCntxtSaveChartFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BitMapImagebmpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtCustomIntraDiv As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChartsExe))
        Me.ImgList = New System.Windows.Forms.ImageList(Me.components)
        Me.cmbChartDataType = New GUI.cmpCombobox(Me.components)
        Me.lblFrndt = New GUI.cmpLabel(Me.components)
        Me.lblChartDataType = New GUI.cmpLabel(Me.components)
        Me.FrmDt = New System.Windows.Forms.DateTimePicker()
        Me.lblWindowStyle = New GUI.cmpLabel(Me.components)
        Me.cboWinStyle = New GUI.cmpCombobox(Me.components)
        Me.todt = New System.Windows.Forms.DateTimePicker()
        Me.lblTodt = New GUI.cmpLabel(Me.components)
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.pnlFilter = New GUI.cmpPanel(Me.components)
        Me.TbFilter = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TbSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mntCntxtSaveChartFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BitMapImagebmpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TbPreview = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TbPrint = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TbCharts = New System.Windows.Forms.ToolStrip()
        Me.IsTop = New System.Windows.Forms.ToolStripButton()
        Me.ShowNHideFormBorderNFilterPanel = New System.Windows.Forms.ToolStripButton()
        Me.CboIntraData = New GUI.cmpCombobox(Me.components)
        Me.txtCustomIntraDiv = New System.Windows.Forms.TextBox()
        Me.TbCharts.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImgList
        '
        Me.ImgList.ImageStream = CType(resources.GetObject("ImgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgList.Images.SetKeyName(0, "")
        Me.ImgList.Images.SetKeyName(1, "")
        Me.ImgList.Images.SetKeyName(2, "")
        Me.ImgList.Images.SetKeyName(3, "")
        Me.ImgList.Images.SetKeyName(4, "")
        Me.ImgList.Images.SetKeyName(5, "")
        '
        'cmbChartDataType
        '
        Me.cmbChartDataType.BackColor = System.Drawing.Color.White
        Me.cmbChartDataType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChartDataType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbChartDataType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbChartDataType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbChartDataType.IS_ReadOnly = False
        Me.cmbChartDataType.Items.AddRange(New Object() {"IntraDay", "Historical"})
        Me.cmbChartDataType.Location = New System.Drawing.Point(468, 3)
        Me.cmbChartDataType.Name = "cmbChartDataType"
        Me.cmbChartDataType.Size = New System.Drawing.Size(69, 21)
        Me.cmbChartDataType.TabIndex = 2
        '
        'lblFrndt
        '
        Me.lblFrndt.AutoSize = True
        Me.lblFrndt.BackColor = System.Drawing.SystemColors.Control
        Me.lblFrndt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFrndt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFrndt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFrndt.Location = New System.Drawing.Point(544, 6)
        Me.lblFrndt.Name = "lblFrndt"
        Me.lblFrndt.Size = New System.Drawing.Size(68, 13)
        Me.lblFrndt.SkipBackColorOverride = False
        Me.lblFrndt.SkipFontOverride = False
        Me.lblFrndt.SkipForeColorOverride = False
        Me.lblFrndt.TabIndex = 111
        Me.lblFrndt.Text = " From Date - "
        Me.lblFrndt.Visible = False
        '
        'lblChartDataType
        '
        Me.lblChartDataType.AutoSize = True
        Me.lblChartDataType.BackColor = System.Drawing.SystemColors.Control
        Me.lblChartDataType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblChartDataType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblChartDataType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChartDataType.Location = New System.Drawing.Point(402, 6)
        Me.lblChartDataType.Name = "lblChartDataType"
        Me.lblChartDataType.Size = New System.Drawing.Size(61, 13)
        Me.lblChartDataType.SkipBackColorOverride = False
        Me.lblChartDataType.SkipFontOverride = False
        Me.lblChartDataType.SkipForeColorOverride = False
        Me.lblChartDataType.TabIndex = 111
        Me.lblChartDataType.Text = " Chart Data"
        '
        'FrmDt
        '
        Me.FrmDt.CustomFormat = "dd/MM/yyyy"
        Me.FrmDt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.FrmDt.Location = New System.Drawing.Point(617, 5)
        Me.FrmDt.Name = "FrmDt"
        Me.FrmDt.Size = New System.Drawing.Size(84, 20)
        Me.FrmDt.TabIndex = 5
        Me.FrmDt.Visible = False
        '
        'lblWindowStyle
        '
        Me.lblWindowStyle.AutoSize = True
        Me.lblWindowStyle.BackColor = System.Drawing.SystemColors.Control
        Me.lblWindowStyle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWindowStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblWindowStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWindowStyle.Location = New System.Drawing.Point(224, 6)
        Me.lblWindowStyle.Name = "lblWindowStyle"
        Me.lblWindowStyle.Size = New System.Drawing.Size(72, 13)
        Me.lblWindowStyle.SkipBackColorOverride = False
        Me.lblWindowStyle.SkipFontOverride = False
        Me.lblWindowStyle.SkipForeColorOverride = False
        Me.lblWindowStyle.TabIndex = 111
        Me.lblWindowStyle.Text = "Window Style"
        '
        'cboWinStyle
        '
        Me.cboWinStyle.BackColor = System.Drawing.Color.White
        Me.cboWinStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWinStyle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboWinStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboWinStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboWinStyle.IS_ReadOnly = False
        Me.cboWinStyle.Items.AddRange(New Object() {"Tile Horizontal", "Tile Vertical", "Cascade"})
        Me.cboWinStyle.Location = New System.Drawing.Point(301, 3)
        Me.cboWinStyle.Name = "cboWinStyle"
        Me.cboWinStyle.Size = New System.Drawing.Size(99, 21)
        Me.cboWinStyle.TabIndex = 1
        '
        'todt
        '
        Me.todt.CustomFormat = "dd/MM/yyyy"
        Me.todt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.todt.Location = New System.Drawing.Point(786, 5)
        Me.todt.Name = "todt"
        Me.todt.Size = New System.Drawing.Size(84, 20)
        Me.todt.TabIndex = 6
        Me.todt.Visible = False
        '
        'lblTodt
        '
        Me.lblTodt.AutoSize = True
        Me.lblTodt.BackColor = System.Drawing.SystemColors.Control
        Me.lblTodt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTodt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTodt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTodt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTodt.Location = New System.Drawing.Point(719, 6)
        Me.lblTodt.Name = "lblTodt"
        Me.lblTodt.Size = New System.Drawing.Size(60, 15)
        Me.lblTodt.SkipBackColorOverride = False
        Me.lblTodt.SkipFontOverride = False
        Me.lblTodt.SkipForeColorOverride = False
        Me.lblTodt.TabIndex = 111
        Me.lblTodt.Text = " To Date - "
        Me.lblTodt.Visible = False
        '
        'lblProgress
        '
        Me.lblProgress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.Location = New System.Drawing.Point(862, 5)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(162, 17)
        Me.lblProgress.TabIndex = 113
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblProgress.Visible = False
        '
        'pnlFilter
        '
        Me.pnlFilter.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFilter.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFilter.Location = New System.Drawing.Point(0, 25)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(702, 31)
        Me.pnlFilter.SkipBackColorOverride = False
        Me.pnlFilter.SkipForeColorOverride = False
        Me.pnlFilter.TabIndex = 7
        Me.pnlFilter.Visible = False
        '
        'TbFilter
        '
        Me.TbFilter.ImageIndex = 0
        Me.TbFilter.Name = "TbFilter"
        Me.TbFilter.Size = New System.Drawing.Size(29, 22)
        Me.TbFilter.Tag = "1"
        Me.TbFilter.ToolTipText = "Select Parameters(Ctrl + F)"
        '
        'TbSave
        '
        Me.TbSave.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntCntxtSaveChartFileToolStripMenuItem, Me.BitMapImagebmpToolStripMenuItem})
        Me.TbSave.ImageIndex = 3
        Me.TbSave.Name = "TbSave"
        Me.TbSave.Size = New System.Drawing.Size(29, 22)
        Me.TbSave.Tag = "2"
        Me.TbSave.ToolTipText = "Save Chart(Ctrl + S)"
        '
        'mntCntxtSaveChartFileToolStripMenuItem
        '
        Me.mntCntxtSaveChartFileToolStripMenuItem.Name = "mntCntxtSaveChartFileToolStripMenuItem"
        Me.mntCntxtSaveChartFileToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.mntCntxtSaveChartFileToolStripMenuItem.Text = "Stock Chart Files|*.scf"
        '
        'BitMapImagebmpToolStripMenuItem
        '
        Me.BitMapImagebmpToolStripMenuItem.Name = "BitMapImagebmpToolStripMenuItem"
        Me.BitMapImagebmpToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.BitMapImagebmpToolStripMenuItem.Text = "Bit Map Image|*.bmp"
        '
        'TbPreview
        '
        Me.TbPreview.ImageIndex = 1
        Me.TbPreview.Name = "TbPreview"
        Me.TbPreview.Size = New System.Drawing.Size(29, 22)
        Me.TbPreview.Tag = "4"
        Me.TbPreview.ToolTipText = "Load Chart "".scf"" File"
        '
        'TbPrint
        '
        Me.TbPrint.ImageIndex = 2
        Me.TbPrint.Name = "TbPrint"
        Me.TbPrint.Size = New System.Drawing.Size(29, 22)
        Me.TbPrint.Tag = "5"
        Me.TbPrint.ToolTipText = "Print Chart(Ctrl + P)"
        '
        'TbCharts
        '
        Me.TbCharts.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbCharts.ImageList = Me.ImgList
        Me.TbCharts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbFilter, Me.TbSave, Me.TbPreview, Me.TbPrint, Me.IsTop, Me.ShowNHideFormBorderNFilterPanel})
        Me.TbCharts.Location = New System.Drawing.Point(0, 0)
        Me.TbCharts.Name = "TbCharts"
        Me.TbCharts.Size = New System.Drawing.Size(702, 25)
        Me.TbCharts.TabIndex = 0
        '
        'IsTop
        '
        Me.IsTop.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.IsTop.Checked = True
        Me.IsTop.CheckOnClick = True
        Me.IsTop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IsTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.IsTop.DoubleClickEnabled = True
        Me.IsTop.Image = CType(resources.GetObject("IsTop.Image"), System.Drawing.Image)
        Me.IsTop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IsTop.Name = "IsTop"
        Me.IsTop.Size = New System.Drawing.Size(44, 22)
        Me.IsTop.Text = "Locked"
        '
        'ShowNHideFormBorderNFilterPanel
        '
        Me.ShowNHideFormBorderNFilterPanel.Checked = True
        Me.ShowNHideFormBorderNFilterPanel.CheckOnClick = True
        Me.ShowNHideFormBorderNFilterPanel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowNHideFormBorderNFilterPanel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ShowNHideFormBorderNFilterPanel.Image = CType(resources.GetObject("ShowNHideFormBorderNFilterPanel.Image"), System.Drawing.Image)
        Me.ShowNHideFormBorderNFilterPanel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ShowNHideFormBorderNFilterPanel.Name = "ShowNHideFormBorderNFilterPanel"
        Me.ShowNHideFormBorderNFilterPanel.Size = New System.Drawing.Size(43, 22)
        Me.ShowNHideFormBorderNFilterPanel.Text = "Border"
        '
        'CboIntraData
        '
        Me.CboIntraData.BackColor = System.Drawing.Color.White
        Me.CboIntraData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboIntraData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CboIntraData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CboIntraData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CboIntraData.IS_ReadOnly = False
        Me.CboIntraData.Items.AddRange(New Object() {"1Min", "5Min", "15Min", "30Min", "1HR", "Custom(Min)", "Tick By Tick"})
        Me.CboIntraData.Location = New System.Drawing.Point(536, 3)
        Me.CboIntraData.Name = "CboIntraData"
        Me.CboIntraData.Size = New System.Drawing.Size(85, 21)
        Me.CboIntraData.TabIndex = 3
        '
        'txtCustomIntraDiv
        '
        Me.txtCustomIntraDiv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustomIntraDiv.Location = New System.Drawing.Point(625, 5)
        Me.txtCustomIntraDiv.Name = "txtCustomIntraDiv"
        Me.txtCustomIntraDiv.Size = New System.Drawing.Size(23, 20)
        Me.txtCustomIntraDiv.TabIndex = 4
        Me.txtCustomIntraDiv.Visible = False
        '
        'frmChartsExe
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(800, 300)
        Me.Controls.Add(Me.cboWinStyle)
        Me.Controls.Add(Me.CboIntraData)
        Me.Controls.Add(Me.cmbChartDataType)
        Me.Controls.Add(Me.pnlFilter)
        Me.Controls.Add(Me.txtCustomIntraDiv)
        Me.Controls.Add(Me.lblTodt)
        Me.Controls.Add(Me.lblWindowStyle)
        Me.Controls.Add(Me.lblChartDataType)
        Me.Controls.Add(Me.lblFrndt)
        Me.Controls.Add(Me.FrmDt)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.todt)
        Me.Controls.Add(Me.TbCharts)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MyText = "Chart"
        Me.Name = "frmChartsExe"
        Me.Text = "Chart"
        Me.Controls.SetChildIndex(Me.TbCharts, 0)
        Me.Controls.SetChildIndex(Me.todt, 0)
        Me.Controls.SetChildIndex(Me.lblProgress, 0)
        Me.Controls.SetChildIndex(Me.FrmDt, 0)
        Me.Controls.SetChildIndex(Me.lblFrndt, 0)
        Me.Controls.SetChildIndex(Me.lblChartDataType, 0)
        Me.Controls.SetChildIndex(Me.lblWindowStyle, 0)
        Me.Controls.SetChildIndex(Me.lblTodt, 0)
        Me.Controls.SetChildIndex(Me.txtCustomIntraDiv, 0)
        Me.Controls.SetChildIndex(Me.pnlFilter, 0)
        Me.Controls.SetChildIndex(Me.cmbChartDataType, 0)
        Me.Controls.SetChildIndex(Me.CboIntraData, 0)
        Me.Controls.SetChildIndex(Me.cboWinStyle, 0)
        Me.TbCharts.ResumeLayout(False)
        Me.TbCharts.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
