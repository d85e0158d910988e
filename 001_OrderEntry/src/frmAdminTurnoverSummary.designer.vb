<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdminTurnoverSummary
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtUSID = New GUI.cmpTextbox(Me.components)
        Me.pnlListView = New GUI.cmpPanel(Me.components)
        Me.ctlDetailInheritedList = New InheritedList.InheritedList()
        Me.splListViews = New System.Windows.Forms.Splitter()
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblseg = New GUI.cmpLabel(Me.components)
        Me.lblexch = New GUI.cmpLabel(Me.components)
        Me.btnFindUser = New GUI.cmpButton(Me.components)
        Me.lblmkt = New GUI.cmpLabel(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblLoginId = New GUI.cmpLabel(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.btnDetail = New GUI.cmpButton(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.chkGroup = New GUI.cmpCheckbox(Me.components)
        Me.cboSegment = New GUI.cmpCombobox(Me.components)
        Me.pnlLoginID = New System.Windows.Forms.Panel()
        Me.txtUSLOGINID = New GUI.cmpTextbox(Me.components)
        Me.cboUSLOGINID = New GUI.cmpCombobox(Me.components)
        Me.pnlBackOfficeID = New System.Windows.Forms.Panel()
        Me.cboUSBackOfficeId = New GUI.cmpCombobox(Me.components)
        Me.txtUSBackOfficeId = New GUI.cmpTextbox(Me.components)
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.pnlListView.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlLoginID.SuspendLayout()
        Me.pnlBackOfficeID.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtUSID
        '
        Me.txtUSID.BackColor = System.Drawing.Color.White
        Me.txtUSID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSID.Location = New System.Drawing.Point(87, 171)
        Me.txtUSID.Name = "txtUSID"
        Me.txtUSID.Size = New System.Drawing.Size(99, 20)
        Me.txtUSID.TabIndex = 9
        Me.txtUSID.Visible = False
        '
        'pnlListView
        '
        Me.pnlListView.Controls.Add(Me.ctlDetailInheritedList)
        Me.pnlListView.Controls.Add(Me.splListViews)
        Me.pnlListView.Controls.Add(Me.ctlInheritedList)
        Me.pnlListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlListView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlListView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlListView.Location = New System.Drawing.Point(218, 0)
        Me.pnlListView.Name = "pnlListView"
        Me.pnlListView.Size = New System.Drawing.Size(766, 351)
        Me.pnlListView.SkipBackColorOverride = True
        Me.pnlListView.SkipForeColorOverride = False
        Me.pnlListView.TabIndex = 37
        '
        'ctlDetailInheritedList
        '
        Me.ctlDetailInheritedList.AllowColumnReorder = True
        Me.ctlDetailInheritedList.AllowTextFileSaveOption = False
        Me.ctlDetailInheritedList.AutoAdjustSize = False
        Me.ctlDetailInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlDetailInheritedList.ControlIndex = CType(2, Short)
        Me.ctlDetailInheritedList.DisableRightClick = False
        Me.ctlDetailInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlDetailInheritedList.FetchNSaveToZALRORO = False
        Me.ctlDetailInheritedList.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlDetailInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlDetailInheritedList.FullRowSelect = True
        Me.ctlDetailInheritedList.HideSelection = False
        Me.ctlDetailInheritedList.Location = New System.Drawing.Point(0, 161)
        Me.ctlDetailInheritedList.MultiSelect = False
        Me.ctlDetailInheritedList.Name = "ctlDetailInheritedList"
        Me.ctlDetailInheritedList.RowIndexOfTotals = -1
        Me.ctlDetailInheritedList.SaveCheckBoxColumn = False
        Me.ctlDetailInheritedList.ScreenId = "0"
        Me.ctlDetailInheritedList.ShowGetColumnsWidth = False
        Me.ctlDetailInheritedList.ShowSaveSettings = True
        Me.ctlDetailInheritedList.ShowSaveToTextFile = True
        Me.ctlDetailInheritedList.ShowSelectColumns = True
        Me.ctlDetailInheritedList.Size = New System.Drawing.Size(766, 190)
        Me.ctlDetailInheritedList.stopFlicker = False
        Me.ctlDetailInheritedList.TabIndex = 38
        Me.ctlDetailInheritedList.TabStop = False
        Me.ctlDetailInheritedList.Title = "Detail Turnover Summary"
        Me.ctlDetailInheritedList.TotalIncluded = False
        Me.ctlDetailInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlDetailInheritedList.View = System.Windows.Forms.View.Details
        '
        'splListViews
        '
        Me.splListViews.Dock = System.Windows.Forms.DockStyle.Top
        Me.splListViews.Location = New System.Drawing.Point(0, 158)
        Me.splListViews.Name = "splListViews"
        Me.splListViews.Size = New System.Drawing.Size(766, 3)
        Me.splListViews.TabIndex = 37
        Me.splListViews.TabStop = False
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 0)
        Me.ctlInheritedList.MultiSelect = False
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "0"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(766, 158)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 33
        Me.ctlInheritedList.TabStop = False
        Me.ctlInheritedList.Title = "Turnover Summary"
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(218, 351)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 33
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 44.63277!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.36723!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblseg, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblexch, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnFindUser, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblmkt, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.cboExchange, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLoginId, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnFind, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDetail, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtUSID, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cboMarket, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.chkGroup, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cboSegment, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlLoginID, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlBackOfficeID, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblBackOfficeId, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(218, 256)
        Me.TableLayoutPanel1.TabIndex = 40
        '
        'lblseg
        '
        Me.lblseg.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblseg.AutoSize = True
        Me.lblseg.BackColor = System.Drawing.SystemColors.Control
        Me.lblseg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblseg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblseg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblseg.Location = New System.Drawing.Point(32, 119)
        Me.lblseg.Name = "lblseg"
        Me.lblseg.Size = New System.Drawing.Size(49, 13)
        Me.lblseg.SkipBackColorOverride = False
        Me.lblseg.SkipFontOverride = False
        Me.lblseg.SkipForeColorOverride = False
        Me.lblseg.TabIndex = 37
        Me.lblseg.Text = "Segment"
        Me.lblseg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblexch
        '
        Me.lblexch.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblexch.AutoSize = True
        Me.lblexch.BackColor = System.Drawing.SystemColors.Control
        Me.lblexch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblexch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblexch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblexch.Location = New System.Drawing.Point(26, 63)
        Me.lblexch.Name = "lblexch"
        Me.lblexch.Size = New System.Drawing.Size(55, 13)
        Me.lblexch.SkipBackColorOverride = False
        Me.lblexch.SkipFontOverride = False
        Me.lblexch.SkipForeColorOverride = False
        Me.lblexch.TabIndex = 39
        Me.lblexch.Text = "Exchange"
        Me.lblexch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFindUser
        '
        Me.btnFindUser.ChangeBackGroundImageAtRunTime = False
        Me.btnFindUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindUser.Location = New System.Drawing.Point(192, 31)
        Me.btnFindUser.Name = "btnFindUser"
        Me.btnFindUser.OverrideForeColor = False
        Me.btnFindUser.Size = New System.Drawing.Size(16, 18)
        Me.btnFindUser.TabIndex = 3
        Me.btnFindUser.Text = "+"
        '
        'lblmkt
        '
        Me.lblmkt.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblmkt.AutoSize = True
        Me.lblmkt.BackColor = System.Drawing.SystemColors.Control
        Me.lblmkt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblmkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblmkt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblmkt.Location = New System.Drawing.Point(41, 91)
        Me.lblmkt.Name = "lblmkt"
        Me.lblmkt.Size = New System.Drawing.Size(40, 13)
        Me.lblmkt.SkipBackColorOverride = False
        Me.lblmkt.SkipFontOverride = False
        Me.lblmkt.SkipForeColorOverride = False
        Me.lblmkt.TabIndex = 36
        Me.lblmkt.Text = "Market"
        Me.lblmkt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(87, 227)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(79, 24)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Close"
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(87, 59)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(99, 21)
        Me.cboExchange.TabIndex = 38
        '
        'lblLoginId
        '
        Me.lblLoginId.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.BackColor = System.Drawing.SystemColors.Control
        Me.lblLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoginId.Location = New System.Drawing.Point(36, 35)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(45, 13)
        Me.lblLoginId.SkipBackColorOverride = False
        Me.lblLoginId.SkipFontOverride = False
        Me.lblLoginId.SkipForeColorOverride = False
        Me.lblLoginId.TabIndex = 34
        Me.lblLoginId.Text = "Login Id"
        Me.lblLoginId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(3, 199)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(78, 22)
        Me.btnFind.TabIndex = 8
        Me.btnFind.Text = "&Refresh"
        '
        'btnDetail
        '
        Me.btnDetail.ChangeBackGroundImageAtRunTime = False
        Me.btnDetail.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDetail.Location = New System.Drawing.Point(87, 199)
        Me.btnDetail.Name = "btnDetail"
        Me.btnDetail.OverrideForeColor = False
        Me.btnDetail.Size = New System.Drawing.Size(79, 22)
        Me.btnDetail.TabIndex = 9
        Me.btnDetail.Text = "&Detail"
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(87, 87)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(99, 21)
        Me.cboMarket.TabIndex = 5
        '
        'chkGroup
        '
        Me.chkGroup.BackColor = System.Drawing.SystemColors.Control
        Me.chkGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGroup.Location = New System.Drawing.Point(87, 143)
        Me.chkGroup.Name = "chkGroup"
        Me.chkGroup.Size = New System.Drawing.Size(68, 22)
        Me.chkGroup.SkipBackColorOverride = False
        Me.chkGroup.SkipFontOverride = False
        Me.chkGroup.SkipForeColorOverride = False
        Me.chkGroup.TabIndex = 7
        Me.chkGroup.Text = "Group"
        Me.chkGroup.UseVisualStyleBackColor = False
        '
        'cboSegment
        '
        Me.cboSegment.BackColor = System.Drawing.Color.White
        Me.cboSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSegment.IS_ReadOnly = False
        Me.cboSegment.Location = New System.Drawing.Point(87, 115)
        Me.cboSegment.Name = "cboSegment"
        Me.cboSegment.Size = New System.Drawing.Size(99, 21)
        Me.cboSegment.TabIndex = 6
        '
        'pnlLoginID
        '
        Me.pnlLoginID.Controls.Add(Me.txtUSLOGINID)
        Me.pnlLoginID.Controls.Add(Me.cboUSLOGINID)
        Me.pnlLoginID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLoginID.Location = New System.Drawing.Point(87, 31)
        Me.pnlLoginID.Name = "pnlLoginID"
        Me.pnlLoginID.Size = New System.Drawing.Size(99, 22)
        Me.pnlLoginID.TabIndex = 40
        '
        'txtUSLOGINID
        '
        Me.txtUSLOGINID.BackColor = System.Drawing.Color.White
        Me.txtUSLOGINID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSLOGINID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtUSLOGINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSLOGINID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSLOGINID.Location = New System.Drawing.Point(0, 0)
        Me.txtUSLOGINID.MaxLength = 16
        Me.txtUSLOGINID.Name = "txtUSLOGINID"
        Me.txtUSLOGINID.Size = New System.Drawing.Size(99, 20)
        Me.txtUSLOGINID.TabIndex = 2
        Me.txtUSLOGINID.Visible = False
        '
        'cboUSLOGINID
        '
        Me.cboUSLOGINID.BackColor = System.Drawing.Color.White
        Me.cboUSLOGINID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboUSLOGINID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUSLOGINID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUSLOGINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUSLOGINID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUSLOGINID.IS_ReadOnly = False
        Me.cboUSLOGINID.Location = New System.Drawing.Point(0, 0)
        Me.cboUSLOGINID.Name = "cboUSLOGINID"
        Me.cboUSLOGINID.Size = New System.Drawing.Size(99, 21)
        Me.cboUSLOGINID.TabIndex = 2
        '
        'pnlBackOfficeID
        '
        Me.pnlBackOfficeID.Controls.Add(Me.cboUSBackOfficeId)
        Me.pnlBackOfficeID.Controls.Add(Me.txtUSBackOfficeId)
        Me.pnlBackOfficeID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBackOfficeID.Location = New System.Drawing.Point(87, 3)
        Me.pnlBackOfficeID.Name = "pnlBackOfficeID"
        Me.pnlBackOfficeID.Size = New System.Drawing.Size(99, 22)
        Me.pnlBackOfficeID.TabIndex = 41
        '
        'cboUSBackOfficeId
        '
        Me.cboUSBackOfficeId.BackColor = System.Drawing.Color.White
        Me.cboUSBackOfficeId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboUSBackOfficeId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUSBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUSBackOfficeId.IS_ReadOnly = False
        Me.cboUSBackOfficeId.Location = New System.Drawing.Point(0, 0)
        Me.cboUSBackOfficeId.Name = "cboUSBackOfficeId"
        Me.cboUSBackOfficeId.Size = New System.Drawing.Size(99, 21)
        Me.cboUSBackOfficeId.TabIndex = 1
        Me.cboUSBackOfficeId.Visible = False
        '
        'txtUSBackOfficeId
        '
        Me.txtUSBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtUSBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSBackOfficeId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSBackOfficeId.Location = New System.Drawing.Point(0, 0)
        Me.txtUSBackOfficeId.MaxLength = 16
        Me.txtUSBackOfficeId.Name = "txtUSBackOfficeId"
        Me.txtUSBackOfficeId.Size = New System.Drawing.Size(99, 20)
        Me.txtUSBackOfficeId.TabIndex = 1
        Me.txtUSBackOfficeId.Visible = False
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOfficeId.Location = New System.Drawing.Point(9, 7)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Size = New System.Drawing.Size(72, 13)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = False
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 32
        Me.lblBackOfficeId.Text = "Back OfficeId"
        Me.lblBackOfficeId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmAdminTurnoverSummary
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(984, 373)
        Me.Controls.Add(Me.pnlListView)
        Me.Controls.Add(Me.pnlSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.MinimumSize = New System.Drawing.Size(728, 400)
        Me.MyText = "TurnOver Summary"
        Me.Name = "frmAdminTurnoverSummary"
        Me.Text = "TurnOver Summary"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.pnlListView, 0)
        Me.pnlListView.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.pnlLoginID.ResumeLayout(False)
        Me.pnlLoginID.PerformLayout()
        Me.pnlBackOfficeID.ResumeLayout(False)
        Me.pnlBackOfficeID.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtUSID As GUI.cmpTextbox
    Friend WithEvents cboUSLOGINID As GUI.cmpCombobox
    Friend WithEvents cboUSBackOfficeId As GUI.cmpCombobox
    Friend WithEvents btnDetail As GUI.cmpButton
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents txtUSLOGINID As GUI.cmpTextbox
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents chkGroup As GUI.cmpCheckbox
    Friend WithEvents cboSegment As GUI.cmpCombobox
    Friend WithEvents btnFindUser As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents ctlDetailInheritedList As InheritedList.InheritedList
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents pnlListView As GUI.cmpPanel
    Friend WithEvents splListViews As System.Windows.Forms.Splitter
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblmkt As GUI.cmpLabel
    Friend WithEvents lblseg As GUI.cmpLabel
    Friend WithEvents lblexch As GUI.cmpLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlLoginID As System.Windows.Forms.Panel
    Friend WithEvents pnlBackOfficeID As System.Windows.Forms.Panel
    Friend WithEvents cboExchange As GUI.cmpCombobox
End Class
