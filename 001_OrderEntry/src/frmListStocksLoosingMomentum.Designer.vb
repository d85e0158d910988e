Partial Class frmListStocksLoosingMomentum
  Inherits GUI.cmpForm

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub
  Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
  Friend WithEvents cboExchange As GUI.cmpCombobox
  Friend WithEvents lblExchange As GUI.cmpLabel
  Friend WithEvents btnClose As GUI.cmpButton
  Friend WithEvents btnFind As GUI.cmpButton
  Friend WithEvents pnlSearch As GUI.cmpPanel
  Friend WithEvents cboSegment As GUI.cmpCombobox
  Friend WithEvents cboMarket As GUI.cmpCombobox
  Friend WithEvents lblMarket As GUI.cmpLabel
  Friend WithEvents lblSegment As GUI.cmpLabel
  Friend WithEvents CboTop As GUI.cmpCombobox
  Friend WithEvents CmpLabel1 As GUI.cmpLabel

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast()
    Me.pnlSearch = New GUI.cmpPanel(Me.components)
    Me.CboTop = New GUI.cmpCombobox(Me.components)
    Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
    Me.cboMarket = New GUI.cmpCombobox(Me.components)
    Me.cboSegment = New GUI.cmpCombobox(Me.components)
    Me.cboExchange = New GUI.cmpCombobox(Me.components)
    Me.btnClose = New GUI.cmpButton(Me.components)
    Me.btnFind = New GUI.cmpButton(Me.components)
    Me.lblSegment = New GUI.cmpLabel(Me.components)
    Me.lblMarket = New GUI.cmpLabel(Me.components)
    Me.lblExchange = New GUI.cmpLabel(Me.components)
    CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnlSearch.SuspendLayout()
    Me.SuspendLayout()
    '
    'ctlInheritedList
    '
    Me.ctlInheritedList.AllowColumnReorder = True
    Me.ctlInheritedList.AllowTextFileSaveOption = False
    Me.ctlInheritedList.AutoAdjustSize = False
    Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
    Me.ctlInheritedList.CheckBoxes = False
    Me.ctlInheritedList.ColumnsChanged = True
    Me.ctlInheritedList.ControlIndex = CType(1, Short)
    Me.ctlInheritedList.DisableRightClick = False
    Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ctlInheritedList.FetchNSaveToZALRORO = False
    Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
    Me.ctlInheritedList.FullRowSelect = True
    Me.ctlInheritedList.GridLines = True
    Me.ctlInheritedList.HideSelection = False
    Me.ctlInheritedList.IsCollapsed = False
    Me.ctlInheritedList.IsSkipOverrideBackColor = False
    Me.ctlInheritedList.IsSkipOverrideFont = False
    Me.ctlInheritedList.IsSkipOverrideForeColor = False
    Me.ctlInheritedList.IsTotalIncluded = False
    Me.ctlInheritedList.Location = New System.Drawing.Point(245, 0)
    Me.ctlInheritedList.Name = "ctlInheritedList"
    Me.ctlInheritedList.OverlayText.TextColor = System.Drawing.Color.Red
    Me.ctlInheritedList.OverriddeFont = Nothing
    Me.ctlInheritedList.RowIndexOfTotals = -1
    Me.ctlInheritedList.SaveCheckBoxColumn = False
    Me.ctlInheritedList.ScreenId = "0"
    Me.ctlInheritedList.ShowCommandMenuOnRightClick = True
    Me.ctlInheritedList.ShowContextMenu = True
    Me.ctlInheritedList.ShowGetColumnsWidth = False
    Me.ctlInheritedList.ShowGroups = False
    Me.ctlInheritedList.ShowListviewColorSetting = False
    Me.ctlInheritedList.ShowSaveSettings = False
    Me.ctlInheritedList.ShowSaveToTextFile = True
    Me.ctlInheritedList.ShowSelectColumns = False
    Me.ctlInheritedList.Size = New System.Drawing.Size(507, 318)
    Me.ctlInheritedList.stopFlicker = False
    Me.ctlInheritedList.TabIndex = 0
    Me.ctlInheritedList.Title = ""
    Me.ctlInheritedList.TotalIncluded = False
    Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
    Me.ctlInheritedList.View = System.Windows.Forms.View.Details
    Me.ctlInheritedList.VirtualMode = True
    '
    'pnlSearch
    '
    Me.pnlSearch.Controls.Add(Me.CboTop)
    Me.pnlSearch.Controls.Add(Me.CmpLabel1)
    Me.pnlSearch.Controls.Add(Me.cboMarket)
    Me.pnlSearch.Controls.Add(Me.cboSegment)
    Me.pnlSearch.Controls.Add(Me.cboExchange)
    Me.pnlSearch.Controls.Add(Me.btnClose)
    Me.pnlSearch.Controls.Add(Me.btnFind)
    Me.pnlSearch.Controls.Add(Me.lblSegment)
    Me.pnlSearch.Controls.Add(Me.lblMarket)
    Me.pnlSearch.Controls.Add(Me.lblExchange)
    Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
    Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
    Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
    Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
    Me.pnlSearch.Name = "pnlSearch"
    Me.pnlSearch.Size = New System.Drawing.Size(245, 318)
    Me.pnlSearch.SkipBackColorOverride = True
    Me.pnlSearch.SkipForeColorOverride = False
    Me.pnlSearch.TabIndex = 7
    '
    'CboTop
    '
    Me.CboTop.BackColor = System.Drawing.Color.White
    Me.CboTop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.CboTop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.CboTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.CboTop.ForeColor = System.Drawing.SystemColors.ControlText
    Me.CboTop.IS_ReadOnly = False
    Me.CboTop.Items.AddRange(New Object() {"5", "10", "20", "30", "40", "50", "60", "70", "80", "90", "100"})
    Me.CboTop.Location = New System.Drawing.Point(83, 84)
    Me.CboTop.Name = "CboTop"
    Me.CboTop.Size = New System.Drawing.Size(135, 21)
    Me.CboTop.TabIndex = 3
    '
    'CmpLabel1
    '
    Me.CmpLabel1.AutoSize = True
    Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
    Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.CmpLabel1.Location = New System.Drawing.Point(9, 83)
    Me.CmpLabel1.Name = "CmpLabel1"
    Me.CmpLabel1.Size = New System.Drawing.Size(26, 13)
    Me.CmpLabel1.SkipBackColorOverride = False
    Me.CmpLabel1.SkipFontOverride = False
    Me.CmpLabel1.SkipForeColorOverride = False
    Me.CmpLabel1.TabIndex = 25
    Me.CmpLabel1.Text = "Top"
    Me.CmpLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'cboMarket
    '
    Me.cboMarket.BackColor = System.Drawing.Color.White
    Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cboMarket.IS_ReadOnly = False
    Me.cboMarket.Location = New System.Drawing.Point(84, 32)
    Me.cboMarket.Name = "cboMarket"
    Me.cboMarket.Size = New System.Drawing.Size(132, 21)
    Me.cboMarket.TabIndex = 1
    '
    'cboSegment
    '
    Me.cboSegment.BackColor = System.Drawing.Color.White
    Me.cboSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cboSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.cboSegment.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cboSegment.IS_ReadOnly = False
    Me.cboSegment.Location = New System.Drawing.Point(83, 56)
    Me.cboSegment.Name = "cboSegment"
    Me.cboSegment.Size = New System.Drawing.Size(135, 21)
    Me.cboSegment.TabIndex = 2
    '
    'cboExchange
    '
    Me.cboExchange.BackColor = System.Drawing.Color.White
    Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cboExchange.IS_ReadOnly = False
    Me.cboExchange.Location = New System.Drawing.Point(84, 7)
    Me.cboExchange.Name = "cboExchange"
    Me.cboExchange.Size = New System.Drawing.Size(132, 21)
    Me.cboExchange.TabIndex = 0
    '
    'btnClose
    '
    Me.btnClose.ChangeBackGroundImageAtRunTime = False
    Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
    Me.btnClose.Location = New System.Drawing.Point(152, 138)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.OverrideForeColor = False
    Me.btnClose.Size = New System.Drawing.Size(64, 24)
    Me.btnClose.TabIndex = 5
    Me.btnClose.Text = "&Close"
    '
    'btnFind
    '
    Me.btnFind.ChangeBackGroundImageAtRunTime = False
    Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
    Me.btnFind.Location = New System.Drawing.Point(81, 138)
    Me.btnFind.Name = "btnFind"
    Me.btnFind.OverrideForeColor = False
    Me.btnFind.Size = New System.Drawing.Size(64, 24)
    Me.btnFind.TabIndex = 4
    Me.btnFind.Text = "&Refresh"
    '
    'lblSegment
    '
    Me.lblSegment.AutoSize = True
    Me.lblSegment.BackColor = System.Drawing.SystemColors.Control
    Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblSegment.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblSegment.Location = New System.Drawing.Point(8, 56)
    Me.lblSegment.Name = "lblSegment"
    Me.lblSegment.Size = New System.Drawing.Size(49, 13)
    Me.lblSegment.SkipBackColorOverride = False
    Me.lblSegment.SkipFontOverride = False
    Me.lblSegment.SkipForeColorOverride = False
    Me.lblSegment.TabIndex = 1
    Me.lblSegment.Text = "Segment"
    '
    'lblMarket
    '
    Me.lblMarket.AutoSize = True
    Me.lblMarket.BackColor = System.Drawing.SystemColors.Control
    Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblMarket.Location = New System.Drawing.Point(10, 32)
    Me.lblMarket.Name = "lblMarket"
    Me.lblMarket.Size = New System.Drawing.Size(40, 13)
    Me.lblMarket.SkipBackColorOverride = False
    Me.lblMarket.SkipFontOverride = False
    Me.lblMarket.SkipForeColorOverride = False
    Me.lblMarket.TabIndex = 13
    Me.lblMarket.Text = "Market"
    '
    'lblExchange
    '
    Me.lblExchange.AutoSize = True
    Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
    Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblExchange.Location = New System.Drawing.Point(8, 9)
    Me.lblExchange.Name = "lblExchange"
    Me.lblExchange.Size = New System.Drawing.Size(55, 13)
    Me.lblExchange.SkipBackColorOverride = False
    Me.lblExchange.SkipFontOverride = False
    Me.lblExchange.SkipForeColorOverride = False
    Me.lblExchange.TabIndex = 9
    Me.lblExchange.Text = "Exchange"
    '
    'frmListStocksLoosingMomentum
    '
    Me.AcceptButton = Me.btnFind
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnClose
    Me.ClientSize = New System.Drawing.Size(752, 340)
    Me.Controls.Add(Me.ctlInheritedList)
    Me.Controls.Add(Me.pnlSearch)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
    Me.IS_DockObjReq = True
    Me.MinimumSize = New System.Drawing.Size(600, 349)
    Me.MyText = "Stocks Loosing Momentum"
    Me.Name = "frmListStocksLoosingMomentum"
    Me.Text = "Stocks Loosing Momentum"
    Me.Controls.SetChildIndex(Me.pnlSearch, 0)
    Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
    CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnlSearch.ResumeLayout(False)
    Me.pnlSearch.PerformLayout()
    Me.ResumeLayout(False)

  End Sub

End Class
