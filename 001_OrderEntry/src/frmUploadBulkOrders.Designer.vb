<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUploadBulkOrders
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblFile As GUI.cmpLabel
    Friend WithEvents btnSelectFile As GUI.cmpButton
    Friend WithEvents btnBulkOrders As GUI.cmpButton
    Friend WithEvents ofdBulkOrder As System.Windows.Forms.OpenFileDialog
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblFile = New GUI.cmpLabel(Me.components)
        Me.btnSelectFile = New GUI.cmpButton(Me.components)
        Me.btnBulkOrders = New GUI.cmpButton(Me.components)
        Me.ofdBulkOrder = New System.Windows.Forms.OpenFileDialog()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.LvwOrdDetails = New InheritedList.InheritedVirtualListfast()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlunconsideredorder = New GUI.cmpPanel(Me.components)
        Me.btnClear = New GUI.cmpButton(Me.components)
        Me.btnsaveunConsidered = New GUI.cmpButton(Me.components)
        Me.btnimport = New GUI.cmpButton(Me.components)
        Me.lblNote = New GUI.cmpLabel(Me.components)
        Me.lstOrdersNotConsidered = New System.Windows.Forms.ListBox()
        Me.pnlExchMkt = New GUI.cmpPanel(Me.components)
        Me.ReleaseToExch = New GUI.cmpButton(Me.components)
        Me.btnUploadOrder = New GUI.cmpButton(Me.components)
        Me.btnDeleteOrders = New GUI.cmpButton(Me.components)
        Me.btnSaveOrder = New GUI.cmpButton(Me.components)
        Me.btnClearLoadFile = New GUI.cmpButton(Me.components)
        Me.btnLoadFile = New GUI.cmpButton(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.grpFailed = New GUI.cmpGroupBox(Me.components)
        Me.btnSaveToFile = New GUI.cmpButton(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.pnlOrder = New GUI.cmpPanel(Me.components)
        Me.ctlBuySellControl = New OrderEntry.BuySellControl()
        Me.CmpPanel1 = New GUI.cmpPanel(Me.components)
        Me.btnSelectAll = New GUI.cmpButton(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.LvwOrdDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlunconsideredorder.SuspendLayout()
        Me.pnlExchMkt.SuspendLayout()
        Me.grpFailed.SuspendLayout()
        Me.pnlOrder.SuspendLayout()
        Me.CmpPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFile.Location = New System.Drawing.Point(16, 20)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(2, 15)
        Me.lblFile.SkipBackColorOverride = False
        Me.lblFile.SkipFontOverride = False
        Me.lblFile.SkipForeColorOverride = False
        Me.lblFile.TabIndex = 1
        Me.lblFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSelectFile
        '
        Me.btnSelectFile.ChangeBackGroundImageAtRunTime = False
        Me.btnSelectFile.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelectFile.Location = New System.Drawing.Point(521, 19)
        Me.btnSelectFile.Name = "btnSelectFile"
        Me.btnSelectFile.OverrideForeColor = False
        Me.btnSelectFile.Size = New System.Drawing.Size(23, 23)
        Me.btnSelectFile.TabIndex = 2
        Me.btnSelectFile.Text = "..."
        '
        'btnBulkOrders
        '
        Me.btnBulkOrders.ChangeBackGroundImageAtRunTime = False
        Me.btnBulkOrders.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBulkOrders.Location = New System.Drawing.Point(416, 51)
        Me.btnBulkOrders.Name = "btnBulkOrders"
        Me.btnBulkOrders.OverrideForeColor = False
        Me.btnBulkOrders.Size = New System.Drawing.Size(128, 23)
        Me.btnBulkOrders.TabIndex = 3
        Me.btnBulkOrders.Text = "Upload Bulk Order"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 100)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.LvwOrdDetails)
        Me.SplitContainer1.Panel1MinSize = 40
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel2MinSize = 0
        Me.SplitContainer1.Size = New System.Drawing.Size(986, 430)
        Me.SplitContainer1.SplitterDistance = 227
        Me.SplitContainer1.SplitterWidth = 3
        Me.SplitContainer1.TabIndex = 0
        '
        'LvwOrdDetails
        '
        Me.LvwOrdDetails.AllowColumnReorder = True
        Me.LvwOrdDetails.AllowTextFileSaveOption = False
        Me.LvwOrdDetails.AutoAdjustSize = False
        Me.LvwOrdDetails.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LvwOrdDetails.CheckBoxes = False
        Me.LvwOrdDetails.ColumnsChanged = True
        Me.LvwOrdDetails.ControlIndex = CType(1, Short)
        Me.LvwOrdDetails.DisableRightClick = False
        Me.LvwOrdDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LvwOrdDetails.FetchNSaveToZALRORO = False
        Me.LvwOrdDetails.ForeColor = System.Drawing.Color.Black
        Me.LvwOrdDetails.FullRowSelect = True
        Me.LvwOrdDetails.GridLines = True
        Me.LvwOrdDetails.HideSelection = False
        Me.LvwOrdDetails.IsCollapsed = False
        Me.LvwOrdDetails.IsSkipOverrideBackColor = False
        Me.LvwOrdDetails.IsSkipOverrideFont = False
        Me.LvwOrdDetails.IsSkipOverrideForeColor = False
        Me.LvwOrdDetails.IsTotalIncluded = False
        Me.LvwOrdDetails.LabelWrap = False
        Me.LvwOrdDetails.Location = New System.Drawing.Point(0, 0)
        Me.LvwOrdDetails.Name = "LvwOrdDetails"
        Me.LvwOrdDetails.OverlayText.TextColor = System.Drawing.Color.Red
        Me.LvwOrdDetails.OverriddeFont = Nothing
        Me.LvwOrdDetails.OwnerDraw = True
        Me.LvwOrdDetails.RowIndexOfTotals = -1
        Me.LvwOrdDetails.SaveCheckBoxColumn = True
        Me.LvwOrdDetails.ScreenId = Nothing
        Me.LvwOrdDetails.ShowCommandMenuOnRightClick = True
        Me.LvwOrdDetails.ShowContextMenu = True
        Me.LvwOrdDetails.ShowGetColumnsWidth = False
        Me.LvwOrdDetails.ShowGroups = False
        Me.LvwOrdDetails.ShowImagesOnSubItems = True
        Me.LvwOrdDetails.ShowListviewColorSetting = False
        Me.LvwOrdDetails.ShowSaveSettings = False
        Me.LvwOrdDetails.ShowSaveToTextFile = False
        Me.LvwOrdDetails.ShowSelectColumns = False
        Me.LvwOrdDetails.Size = New System.Drawing.Size(986, 227)
        Me.LvwOrdDetails.stopFlicker = False
        Me.LvwOrdDetails.TabIndex = 2
        Me.LvwOrdDetails.Title = "Bulk Orders"
        Me.LvwOrdDetails.TotalIncluded = False
        Me.LvwOrdDetails.UseCompatibleStateImageBehavior = False
        Me.LvwOrdDetails.View = System.Windows.Forms.View.Details
        Me.LvwOrdDetails.VirtualMode = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.pnlunconsideredorder, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lstOrdersNotConsidered, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(986, 200)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'pnlunconsideredorder
        '
        Me.pnlunconsideredorder.BackColor = System.Drawing.SystemColors.Control
        Me.pnlunconsideredorder.Controls.Add(Me.btnClear)
        Me.pnlunconsideredorder.Controls.Add(Me.btnsaveunConsidered)
        Me.pnlunconsideredorder.Controls.Add(Me.btnimport)
        Me.pnlunconsideredorder.Controls.Add(Me.lblNote)
        Me.pnlunconsideredorder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlunconsideredorder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlunconsideredorder.Location = New System.Drawing.Point(0, 0)
        Me.pnlunconsideredorder.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlunconsideredorder.Name = "pnlunconsideredorder"
        Me.pnlunconsideredorder.Size = New System.Drawing.Size(986, 25)
        Me.pnlunconsideredorder.SkipBackColorOverride = False
        Me.pnlunconsideredorder.SkipForeColorOverride = False
        Me.pnlunconsideredorder.TabIndex = 3
        '
        'btnClear
        '
        Me.btnClear.ChangeBackGroundImageAtRunTime = False
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClear.Location = New System.Drawing.Point(280, 0)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.OverrideForeColor = False
        Me.btnClear.Size = New System.Drawing.Size(61, 24)
        Me.btnClear.TabIndex = 2
        Me.btnClear.Text = "Clear"
        '
        'btnsaveunConsidered
        '
        Me.btnsaveunConsidered.ChangeBackGroundImageAtRunTime = False
        Me.btnsaveunConsidered.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnsaveunConsidered.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnsaveunConsidered.Location = New System.Drawing.Point(184, 0)
        Me.btnsaveunConsidered.Margin = New System.Windows.Forms.Padding(0)
        Me.btnsaveunConsidered.Name = "btnsaveunConsidered"
        Me.btnsaveunConsidered.OverrideForeColor = False
        Me.btnsaveunConsidered.Size = New System.Drawing.Size(96, 24)
        Me.btnsaveunConsidered.TabIndex = 1
        Me.btnsaveunConsidered.Text = "Save To File"
        '
        'btnimport
        '
        Me.btnimport.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnimport.ChangeBackGroundImageAtRunTime = False
        Me.btnimport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnimport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnimport.Location = New System.Drawing.Point(0, 0)
        Me.btnimport.Margin = New System.Windows.Forms.Padding(0)
        Me.btnimport.Name = "btnimport"
        Me.btnimport.OverrideForeColor = False
        Me.btnimport.Size = New System.Drawing.Size(184, 24)
        Me.btnimport.TabIndex = 0
        Me.btnimport.Text = "Clear And Load UnConsidered"
        '
        'lblNote
        '
        Me.lblNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblNote.AutoSize = True
        Me.lblNote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote.Location = New System.Drawing.Point(348, 3)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(0, 13)
        Me.lblNote.SkipBackColorOverride = False
        Me.lblNote.SkipFontOverride = False
        Me.lblNote.SkipForeColorOverride = False
        Me.lblNote.TabIndex = 4
        '
        'lstOrdersNotConsidered
        '
        Me.lstOrdersNotConsidered.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstOrdersNotConsidered.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOrdersNotConsidered.Location = New System.Drawing.Point(3, 28)
        Me.lstOrdersNotConsidered.Name = "lstOrdersNotConsidered"
        Me.lstOrdersNotConsidered.Size = New System.Drawing.Size(980, 162)
        Me.lstOrdersNotConsidered.TabIndex = 4
        '
        'pnlExchMkt
        '
        Me.pnlExchMkt.BackColor = System.Drawing.SystemColors.Control
        Me.pnlExchMkt.Controls.Add(Me.btnSelectAll)
        Me.pnlExchMkt.Controls.Add(Me.ReleaseToExch)
        Me.pnlExchMkt.Controls.Add(Me.btnUploadOrder)
        Me.pnlExchMkt.Controls.Add(Me.btnDeleteOrders)
        Me.pnlExchMkt.Controls.Add(Me.btnSaveOrder)
        Me.pnlExchMkt.Controls.Add(Me.btnClearLoadFile)
        Me.pnlExchMkt.Controls.Add(Me.btnLoadFile)
        Me.pnlExchMkt.Controls.Add(Me.cboMarket)
        Me.pnlExchMkt.Controls.Add(Me.lblMarket)
        Me.pnlExchMkt.Controls.Add(Me.cboExchange)
        Me.pnlExchMkt.Controls.Add(Me.lblExchange)
        Me.pnlExchMkt.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExchMkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExchMkt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlExchMkt.Location = New System.Drawing.Point(0, 0)
        Me.pnlExchMkt.Name = "pnlExchMkt"
        Me.pnlExchMkt.Size = New System.Drawing.Size(986, 22)
        Me.pnlExchMkt.SkipBackColorOverride = False
        Me.pnlExchMkt.SkipForeColorOverride = False
        Me.pnlExchMkt.TabIndex = 0
        '
        'ReleaseToExch
        '
        Me.ReleaseToExch.ChangeBackGroundImageAtRunTime = False
        Me.ReleaseToExch.Dock = System.Windows.Forms.DockStyle.Left
        Me.ReleaseToExch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReleaseToExch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ReleaseToExch.Location = New System.Drawing.Point(727, 0)
        Me.ReleaseToExch.Name = "ReleaseToExch"
        Me.ReleaseToExch.OverrideForeColor = False
        Me.ReleaseToExch.Size = New System.Drawing.Size(135, 22)
        Me.ReleaseToExch.TabIndex = 26
        Me.ReleaseToExch.Text = "Release To Exchange"
        Me.ReleaseToExch.UseVisualStyleBackColor = True
        '
        'btnUploadOrder
        '
        Me.btnUploadOrder.ChangeBackGroundImageAtRunTime = False
        Me.btnUploadOrder.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnUploadOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUploadOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnUploadOrder.Location = New System.Drawing.Point(631, 0)
        Me.btnUploadOrder.Name = "btnUploadOrder"
        Me.btnUploadOrder.OverrideForeColor = False
        Me.btnUploadOrder.Size = New System.Drawing.Size(96, 22)
        Me.btnUploadOrder.TabIndex = 7
        Me.btnUploadOrder.Text = "Upload Orders"
        '
        'btnDeleteOrders
        '
        Me.btnDeleteOrders.ChangeBackGroundImageAtRunTime = False
        Me.btnDeleteOrders.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnDeleteOrders.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteOrders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDeleteOrders.Location = New System.Drawing.Point(535, 0)
        Me.btnDeleteOrders.Name = "btnDeleteOrders"
        Me.btnDeleteOrders.OverrideForeColor = False
        Me.btnDeleteOrders.Size = New System.Drawing.Size(96, 22)
        Me.btnDeleteOrders.TabIndex = 6
        Me.btnDeleteOrders.Text = "Delete Orders"
        '
        'btnSaveOrder
        '
        Me.btnSaveOrder.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveOrder.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSaveOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveOrder.Location = New System.Drawing.Point(439, 0)
        Me.btnSaveOrder.Name = "btnSaveOrder"
        Me.btnSaveOrder.OverrideForeColor = False
        Me.btnSaveOrder.Size = New System.Drawing.Size(96, 22)
        Me.btnSaveOrder.TabIndex = 5
        Me.btnSaveOrder.Text = "Save Orders"
        '
        'btnClearLoadFile
        '
        Me.btnClearLoadFile.ChangeBackGroundImageAtRunTime = False
        Me.btnClearLoadFile.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnClearLoadFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClearLoadFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearLoadFile.Location = New System.Drawing.Point(343, 0)
        Me.btnClearLoadFile.Name = "btnClearLoadFile"
        Me.btnClearLoadFile.OverrideForeColor = False
        Me.btnClearLoadFile.Size = New System.Drawing.Size(96, 22)
        Me.btnClearLoadFile.TabIndex = 4
        Me.btnClearLoadFile.Text = "Clear And Load"
        '
        'btnLoadFile
        '
        Me.btnLoadFile.ChangeBackGroundImageAtRunTime = False
        Me.btnLoadFile.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnLoadFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoadFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnLoadFile.Location = New System.Drawing.Point(247, 0)
        Me.btnLoadFile.Name = "btnLoadFile"
        Me.btnLoadFile.OverrideForeColor = False
        Me.btnLoadFile.Size = New System.Drawing.Size(96, 22)
        Me.btnLoadFile.TabIndex = 3
        Me.btnLoadFile.Text = "Load File"
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(159, 0)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(92, 21)
        Me.cboMarket.TabIndex = 2
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(119, 0)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 25
        Me.lblMarket.Tag = ""
        Me.lblMarket.Text = "Market"
        Me.lblMarket.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(55, 0)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(64, 21)
        Me.cboExchange.TabIndex = 1
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(0, 0)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Text = "Exchange"
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpFailed
        '
        Me.grpFailed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpFailed.Controls.Add(Me.btnSaveToFile)
        Me.grpFailed.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpFailed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpFailed.Location = New System.Drawing.Point(16, 120)
        Me.grpFailed.Name = "grpFailed"
        Me.grpFailed.Size = New System.Drawing.Size(544, 366)
        Me.grpFailed.SkipBackColorOverride = False
        Me.grpFailed.SkipFontOverride = False
        Me.grpFailed.SkipForeColorOverride = False
        Me.grpFailed.TabIndex = 6
        Me.grpFailed.TabStop = False
        '
        'btnSaveToFile
        '
        Me.btnSaveToFile.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSaveToFile.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveToFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveToFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveToFile.Location = New System.Drawing.Point(432, 310)
        Me.btnSaveToFile.Name = "btnSaveToFile"
        Me.btnSaveToFile.OverrideForeColor = False
        Me.btnSaveToFile.Size = New System.Drawing.Size(96, 50)
        Me.btnSaveToFile.TabIndex = 6
        Me.btnSaveToFile.Text = "Save To File"
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(2, 8)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(38, 16)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 0
        Me.CmpLabel3.Text = "Exp Dt"
        Me.CmpLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlOrder
        '
        Me.pnlOrder.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOrder.Controls.Add(Me.ctlBuySellControl)
        Me.pnlOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlOrder.Location = New System.Drawing.Point(0, 22)
        Me.pnlOrder.Name = "pnlOrder"
        Me.pnlOrder.Size = New System.Drawing.Size(986, 78)
        Me.pnlOrder.SkipBackColorOverride = False
        Me.pnlOrder.SkipForeColorOverride = False
        Me.pnlOrder.TabIndex = 4
        '
        'ctlBuySellControl
        '
        Me.ctlBuySellControl.AutoSize = True
        Me.ctlBuySellControl.BusinessLogic = Nothing
        Me.ctlBuySellControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlBuySellControl.Location = New System.Drawing.Point(0, 0)
        Me.ctlBuySellControl.Name = "ctlBuySellControl"
        Me.ctlBuySellControl.Size = New System.Drawing.Size(986, 78)
        Me.ctlBuySellControl.TabIndex = 1
        '
        'CmpPanel1
        '
        Me.CmpPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel1.Controls.Add(Me.pnlOrder)
        Me.CmpPanel1.Controls.Add(Me.pnlExchMkt)
        Me.CmpPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CmpPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel1.Location = New System.Drawing.Point(0, 0)
        Me.CmpPanel1.Name = "CmpPanel1"
        Me.CmpPanel1.Size = New System.Drawing.Size(986, 110)
        Me.CmpPanel1.SkipBackColorOverride = False
        Me.CmpPanel1.SkipForeColorOverride = False
        Me.CmpPanel1.TabIndex = 6
        '
        'btnSelectAll
        '
        Me.btnSelectAll.ChangeBackGroundImageAtRunTime = False
        Me.btnSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSelectAll.Location = New System.Drawing.Point(861, 0)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.OverrideForeColor = False
        Me.btnSelectAll.Size = New System.Drawing.Size(77, 22)
        Me.btnSelectAll.TabIndex = 27
        Me.btnSelectAll.Text = "Select All"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'frmUploadBulkOrders
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(986, 547)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.CmpPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Upload Bulk Orders"
        Me.Name = "frmUploadBulkOrders"
        Me.Text = "Upload Bulk Orders"
        Me.Controls.SetChildIndex(Me.CmpPanel1, 0)
        Me.Controls.SetChildIndex(Me.SplitContainer1, 0)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.LvwOrdDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlunconsideredorder.ResumeLayout(False)
        Me.pnlunconsideredorder.PerformLayout()
        Me.pnlExchMkt.ResumeLayout(False)
        Me.pnlExchMkt.PerformLayout()
        Me.grpFailed.ResumeLayout(False)
        Me.pnlOrder.ResumeLayout(False)
        Me.pnlOrder.PerformLayout()
        Me.CmpPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LvwOrdDetails As InheritedList.InheritedVirtualListfast
    Friend WithEvents pnlExchMkt As GUI.cmpPanel
    Friend WithEvents pnlunconsideredorder As GUI.cmpPanel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents btnSaveOrder As GUI.cmpButton
    Friend WithEvents btnLoadFile As GUI.cmpButton
    Friend WithEvents btnClearLoadFile As GUI.cmpButton
    Friend WithEvents btnUploadOrder As GUI.cmpButton
    Friend WithEvents btnDeleteOrders As GUI.cmpButton
    Friend WithEvents lblNote As GUI.cmpLabel
    Friend WithEvents lstOrdersNotConsidered As System.Windows.Forms.ListBox
    Friend WithEvents grpFailed As GUI.cmpGroupBox
    Friend WithEvents btnSaveToFile As GUI.cmpButton
    Friend WithEvents ctlBuySellControl As OrderEntry.BuySellControl
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlOrder As GUI.cmpPanel
    Friend WithEvents CmpPanel1 As GUI.cmpPanel
    Friend WithEvents btnsaveunConsidered As GUI.cmpButton
    Friend WithEvents btnimport As GUI.cmpButton
    Friend WithEvents btnClear As GUI.cmpButton
    Friend WithEvents ReleaseToExch As GUI.cmpButton
    Friend WithEvents btnSelectAll As GUI.cmpButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
