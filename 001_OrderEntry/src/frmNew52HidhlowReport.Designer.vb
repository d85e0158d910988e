Imports GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNew52HidhlowReport
    Inherits cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.ctlInheritedListViewHigh = New InheritedList.InheritedVirtualListfast()
        Me.ctlInheritedListViewLow = New InheritedList.InheritedVirtualListfast()
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.lblNotehigh = New GUI.cmpLabel(Me.components)
        Me.lblNoteLow = New GUI.cmpLabel(Me.components)
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.cboSegment = New GUI.cmpCombobox(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.ctlInheritedListViewHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlInheritedListViewLow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ctlInheritedListViewHigh, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ctlInheritedListViewLow, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNotehigh, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNoteLow, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnRefresh, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(718, 367)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'CmpLabel2
        '
        Me.CmpLabel2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(3, 207)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(99, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 3
        Me.CmpLabel2.Text = "New 52 Week Low"
        '
        'ctlInheritedListViewHigh
        '
        Me.ctlInheritedListViewHigh.AllowColumnReorder = True
        Me.ctlInheritedListViewHigh.AllowTextFileSaveOption = False
        Me.ctlInheritedListViewHigh.AutoAdjustSize = False
        Me.ctlInheritedListViewHigh.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedListViewHigh.CheckBoxes = False
        Me.ctlInheritedListViewHigh.ColumnsChanged = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.ctlInheritedListViewHigh, 3)
        Me.ctlInheritedListViewHigh.ControlIndex = CType(1, Short)
        Me.ctlInheritedListViewHigh.DisableRightClick = False
        Me.ctlInheritedListViewHigh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedListViewHigh.FetchNSaveToZALRORO = False
        Me.ctlInheritedListViewHigh.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedListViewHigh.ForeColor = System.Drawing.Color.White
        Me.ctlInheritedListViewHigh.FullRowSelect = True
        Me.ctlInheritedListViewHigh.HideSelection = False
        Me.ctlInheritedListViewHigh.IsCollapsed = False
        Me.ctlInheritedListViewHigh.IsSkipOverrideBackColor = False
        Me.ctlInheritedListViewHigh.IsSkipOverrideFont = False
        Me.ctlInheritedListViewHigh.IsSkipOverrideForeColor = False
        Me.ctlInheritedListViewHigh.IsTotalIncluded = False
        Me.ctlInheritedListViewHigh.Location = New System.Drawing.Point(3, 65)
        Me.ctlInheritedListViewHigh.MaxID = CType(0, Long)
        Me.ctlInheritedListViewHigh.MaxIdColumnIndex = 0
        Me.ctlInheritedListViewHigh.MaxIdColumnName = Nothing
        Me.ctlInheritedListViewHigh.MultiSelect = False
        Me.ctlInheritedListViewHigh.Name = "ctlInheritedListViewHigh"
        Me.ctlInheritedListViewHigh.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlInheritedListViewHigh.OverriddeFont = Nothing
        Me.ctlInheritedListViewHigh.RetainListViewEvenAfterClosingForm = False
        Me.ctlInheritedListViewHigh.RowIndexOfTotals = -1
        Me.ctlInheritedListViewHigh.SaveCheckBoxColumn = False
        Me.ctlInheritedListViewHigh.ScreenId = Nothing
        Me.ctlInheritedListViewHigh.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedListViewHigh.ShowContextMenu = True
        Me.ctlInheritedListViewHigh.ShowGetColumnsWidth = False
        Me.ctlInheritedListViewHigh.ShowGroups = False
        Me.ctlInheritedListViewHigh.ShowListviewColorSetting = False
        Me.ctlInheritedListViewHigh.ShowSaveSettings = False
        Me.ctlInheritedListViewHigh.ShowSaveToTextFile = True
        Me.ctlInheritedListViewHigh.ShowSelectColumns = False
        Me.ctlInheritedListViewHigh.Size = New System.Drawing.Size(712, 131)
        Me.ctlInheritedListViewHigh.stopFlicker = False
        Me.ctlInheritedListViewHigh.TabIndex = 1
        Me.ctlInheritedListViewHigh.Title = ""
        Me.ctlInheritedListViewHigh.TotalIncluded = False
        Me.ctlInheritedListViewHigh.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedListViewHigh.View = System.Windows.Forms.View.Details
        Me.ctlInheritedListViewHigh.VirtualMode = True
        '
        'ctlInheritedListViewLow
        '
        Me.ctlInheritedListViewLow.AllowColumnReorder = True
        Me.ctlInheritedListViewLow.AllowTextFileSaveOption = False
        Me.ctlInheritedListViewLow.AutoAdjustSize = False
        Me.ctlInheritedListViewLow.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedListViewLow.CheckBoxes = False
        Me.ctlInheritedListViewLow.ColumnsChanged = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.ctlInheritedListViewLow, 3)
        Me.ctlInheritedListViewLow.ControlIndex = CType(1, Short)
        Me.ctlInheritedListViewLow.DisableRightClick = False
        Me.ctlInheritedListViewLow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedListViewLow.FetchNSaveToZALRORO = False
        Me.ctlInheritedListViewLow.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedListViewLow.ForeColor = System.Drawing.Color.White
        Me.ctlInheritedListViewLow.FullRowSelect = True
        Me.ctlInheritedListViewLow.HideSelection = False
        Me.ctlInheritedListViewLow.IsCollapsed = False
        Me.ctlInheritedListViewLow.IsSkipOverrideBackColor = False
        Me.ctlInheritedListViewLow.IsSkipOverrideFont = False
        Me.ctlInheritedListViewLow.IsSkipOverrideForeColor = False
        Me.ctlInheritedListViewLow.IsTotalIncluded = False
        Me.ctlInheritedListViewLow.Location = New System.Drawing.Point(3, 232)
        Me.ctlInheritedListViewLow.MaxID = CType(0, Long)
        Me.ctlInheritedListViewLow.MaxIdColumnIndex = 0
        Me.ctlInheritedListViewLow.MaxIdColumnName = Nothing
        Me.ctlInheritedListViewLow.MultiSelect = False
        Me.ctlInheritedListViewLow.Name = "ctlInheritedListViewLow"
        Me.ctlInheritedListViewLow.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlInheritedListViewLow.OverriddeFont = Nothing
        Me.ctlInheritedListViewLow.RetainListViewEvenAfterClosingForm = False
        Me.ctlInheritedListViewLow.RowIndexOfTotals = -1
        Me.ctlInheritedListViewLow.SaveCheckBoxColumn = False
        Me.ctlInheritedListViewLow.ScreenId = Nothing
        Me.ctlInheritedListViewLow.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedListViewLow.ShowContextMenu = True
        Me.ctlInheritedListViewLow.ShowGetColumnsWidth = False
        Me.ctlInheritedListViewLow.ShowGroups = False
        Me.ctlInheritedListViewLow.ShowListviewColorSetting = False
        Me.ctlInheritedListViewLow.ShowSaveSettings = False
        Me.ctlInheritedListViewLow.ShowSaveToTextFile = True
        Me.ctlInheritedListViewLow.ShowSelectColumns = False
        Me.ctlInheritedListViewLow.Size = New System.Drawing.Size(712, 132)
        Me.ctlInheritedListViewLow.stopFlicker = False
        Me.ctlInheritedListViewLow.TabIndex = 2
        Me.ctlInheritedListViewLow.Title = ""
        Me.ctlInheritedListViewLow.TotalIncluded = False
        Me.ctlInheritedListViewLow.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedListViewLow.View = System.Windows.Forms.View.Details
        Me.ctlInheritedListViewLow.VirtualMode = True
        '
        'CmpLabel1
        '
        Me.CmpLabel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(3, 40)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(101, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 2
        Me.CmpLabel1.Text = "New 52 Week High"
        '
        'lblNotehigh
        '
        Me.lblNotehigh.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNotehigh.AutoSize = True
        Me.lblNotehigh.BackColor = System.Drawing.SystemColors.Control
        Me.lblNotehigh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNotehigh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNotehigh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNotehigh.Location = New System.Drawing.Point(253, 40)
        Me.lblNotehigh.Name = "lblNotehigh"
        Me.lblNotehigh.Size = New System.Drawing.Size(0, 13)
        Me.lblNotehigh.SkipBackColorOverride = False
        Me.lblNotehigh.SkipFontOverride = False
        Me.lblNotehigh.SkipForeColorOverride = False
        Me.lblNotehigh.TabIndex = 4
        '
        'lblNoteLow
        '
        Me.lblNoteLow.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNoteLow.AutoSize = True
        Me.lblNoteLow.BackColor = System.Drawing.SystemColors.Control
        Me.lblNoteLow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNoteLow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNoteLow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNoteLow.Location = New System.Drawing.Point(253, 207)
        Me.lblNoteLow.Name = "lblNoteLow"
        Me.lblNoteLow.Size = New System.Drawing.Size(0, 13)
        Me.lblNoteLow.SkipBackColorOverride = False
        Me.lblNoteLow.SkipFontOverride = False
        Me.lblNoteLow.SkipForeColorOverride = False
        Me.lblNoteLow.TabIndex = 5
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(153, 35)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(94, 24)
        Me.btnRefresh.TabIndex = 0
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel2, 3)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.Controls.Add(Me.cboExchange, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMarket, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblSegment, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblExchange, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboMarket, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboSegment, 5, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(524, 26)
        Me.TableLayoutPanel2.TabIndex = 6
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(90, 3)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(81, 21)
        Me.cboExchange.TabIndex = 3
        '
        'lblMarket
        '
        Me.lblMarket.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblMarket.AutoSize = True
        Me.lblMarket.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarket.Location = New System.Drawing.Point(200, 5)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(58, 16)
        Me.lblMarket.TabIndex = 1
        Me.lblMarket.Text = "Market "
        '
        'lblSegment
        '
        Me.lblSegment.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSegment.AutoSize = True
        Me.lblSegment.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSegment.Location = New System.Drawing.Point(361, 5)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(71, 16)
        Me.lblSegment.TabIndex = 2
        Me.lblSegment.Text = "Segment "
        '
        'lblExchange
        '
        Me.lblExchange.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExchange.AutoSize = True
        Me.lblExchange.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExchange.Location = New System.Drawing.Point(13, 5)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(71, 16)
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Text = "Exchange"
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(264, 3)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(81, 21)
        Me.cboMarket.TabIndex = 4
        '
        'cboSegment
        '
        Me.cboSegment.BackColor = System.Drawing.Color.White
        Me.cboSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSegment.IS_ReadOnly = False
        Me.cboSegment.Location = New System.Drawing.Point(438, 3)
        Me.cboSegment.Name = "cboSegment"
        Me.cboSegment.Size = New System.Drawing.Size(83, 21)
        Me.cboSegment.TabIndex = 5
        '
        'frmNew52HidhlowReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(718, 389)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.IS_OpenInTab = False
        Me.MyText = "New 52 Week High Low"
        Me.Name = "frmNew52HidhlowReport"
        Me.Text = "New 52 Week High Low"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.ctlInheritedListViewHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlInheritedListViewLow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ctlInheritedListViewHigh As InheritedList.InheritedVirtualListfast
    Friend WithEvents ctlInheritedListViewLow As InheritedList.InheritedVirtualListfast
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents lblNotehigh As GUI.cmpLabel
    Friend WithEvents lblNoteLow As GUI.cmpLabel
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents cboSegment As GUI.cmpCombobox
End Class
