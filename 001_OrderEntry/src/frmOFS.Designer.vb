<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOFS
  Inherits GUI.cmpForm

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
        Dim Vs2010MenuStripRenderer2_1 As Vs2010Renderers.Renderers.Vs2010MenuStripRenderer = New Vs2010Renderers.Renderers.Vs2010MenuStripRenderer()
        Dim Vs2010DefaultMenuStripColorTable2_1 As Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable = New Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable()
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.ctlMarketWatchControl = New MultiLegMW.MultiLegMW()
        Me.Vs2010ContextMenu1 = New Vs2010Renderers.Controls.Vs2010ContextMenu()
        Me.cmsBuy = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlOrderEntryPanel = New System.Windows.Forms.Panel()
        Me.txtValue = New GUI.cmpTextbox(Me.components)
        Me.lblValue = New System.Windows.Forms.Label()
        Me.btnBuy = New GUI.cmpButton(Me.components)
        Me.txtQuantity = New GUI.cmpTextbox(Me.components)
        Me.lblQty = New System.Windows.Forms.Label()
        Me.txtPrice = New GUI.cmpTextbox(Me.components)
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.cboMarginType = New GUI.cmpCombobox(Me.components)
        Me.lblMarginType = New System.Windows.Forms.Label()
        Me.txtCustodianCode = New GUI.cmpTextbox(Me.components)
        Me.lblCustodianCode = New System.Windows.Forms.Label()
        Me.txtCPCode = New GUI.cmpTextbox(Me.components)
        Me.lblCpCode = New System.Windows.Forms.Label()
        Me.ctlBackOfficeIdControl = New LoginBackOfficeIdControl.BackOffice()
        Me.lblLoginId = New System.Windows.Forms.Label()
        Me.cboCategory = New GUI.cmpCombobox(Me.components)
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.txtSymbol = New GUI.cmpTextbox(Me.components)
        Me.lblSymbol = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.tblButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.btnDeleteOrders = New GUI.cmpButton(Me.components)
        Me.btnLoadFile = New GUI.cmpButton(Me.components)
        Me.btnClearLoadFile = New GUI.cmpButton(Me.components)
        Me.btnSaveOrder = New GUI.cmpButton(Me.components)
        Me.btnUploadOrder = New GUI.cmpButton(Me.components)
        Me.lblNote = New GUI.cmpLabel(Me.components)
        Me.btnOFSBuy = New GUI.cmpButton(Me.components)
        Me.chkBulkUpload = New System.Windows.Forms.CheckBox()
        Me.pnlWebBrowser = New System.Windows.Forms.Panel()
        Me.LvwOrdDetails = New InheritedList.InheritedVirtualListfast()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.ofdBulkOrder = New System.Windows.Forms.OpenFileDialog()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Vs2010ContextMenu1.SuspendLayout()
        Me.pnlOrderEntryPanel.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tblButtons.SuspendLayout()
        Me.pnlWebBrowser.SuspendLayout()
        CType(Me.LvwOrdDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.Black
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.White
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(3, 3)
        Me.ctlInheritedList.MultiSelect = False
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = Nothing
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowGroups = False
        Me.ctlInheritedList.ShowSaveSettings = False
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = False
        Me.ctlInheritedList.Size = New System.Drawing.Size(1280, 151)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 0
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'ctlMarketWatchControl
        '
        Me.ctlMarketWatchControl.AllowDrop = True
        Me.ctlMarketWatchControl.AutoSize = True
        Me.ctlMarketWatchControl.ColumnHeaderBGColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintMajorGrade1R, Byte), Integer), CType(CType(modMDI.gintMajorGrade1G, Byte), Integer), CType(CType(modMDI.gintMajorGrade1B, Byte), Integer))
        Me.ctlMarketWatchControl.ColumnHeaderFGColor = System.Drawing.Color.White
        Me.ctlMarketWatchControl.ColumnHeaderImage = True
        Me.ctlMarketWatchControl.ColumnHeaderSpacing = 20
        Me.ctlMarketWatchControl.ContextMenuStrip = Me.Vs2010ContextMenu1
        Me.ctlMarketWatchControl.DisallowEventsOnControl = False
        Me.ctlMarketWatchControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlMarketWatchControl.FillStyle = CType(2, Constant.GridConstants.FillStyleBorder)
        Me.ctlMarketWatchControl.ForceScrollBarCheck = True
        Me.ctlMarketWatchControl.GridFont = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.ctlMarketWatchControl.IsActive = False
        Me.ctlMarketWatchControl.Location = New System.Drawing.Point(3, 160)
        Me.ctlMarketWatchControl.MW_Columns_Array = Nothing
        Me.ctlMarketWatchControl.MW_Rows_Array = Nothing
        Me.ctlMarketWatchControl.MWData_2D_Array = Nothing
        Me.ctlMarketWatchControl.Name = "ctlMarketWatchControl"
        Me.ctlMarketWatchControl.ReqCommaInMWValues = False
        Me.ctlMarketWatchControl.SearchColumn = Nothing
        Me.ctlMarketWatchControl.Size = New System.Drawing.Size(1280, 74)
        Me.ctlMarketWatchControl.StopAllChangeEffect = False
        Me.ctlMarketWatchControl.StopBackGroundBorderFill = False
        Me.ctlMarketWatchControl.StopBackGroundFill = False
        Me.ctlMarketWatchControl.StopForeGroundBorederFill = False
        Me.ctlMarketWatchControl.StopForeGroundFill = False
        Me.ctlMarketWatchControl.StopForeGroundFontFill = False
        Me.ctlMarketWatchControl.TabIndex = 1
        '
        'Vs2010ContextMenu1
        '
        Me.Vs2010ContextMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsBuy})
        Me.Vs2010ContextMenu1.Name = "Vs2010ContextMenu1"
        Vs2010MenuStripRenderer2_1.ColorTable = Vs2010DefaultMenuStripColorTable2_1
        Vs2010MenuStripRenderer2_1.RoundedEdges = True
        Me.Vs2010ContextMenu1.Renderer = Vs2010MenuStripRenderer2_1
        Me.Vs2010ContextMenu1.Size = New System.Drawing.Size(95, 26)
        '
        'cmsBuy
        '
        Me.cmsBuy.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.cmsBuy.Name = "cmsBuy"
        Me.cmsBuy.Size = New System.Drawing.Size(94, 22)
        Me.cmsBuy.Text = "Buy"
        '
        'pnlOrderEntryPanel
        '
        Me.pnlOrderEntryPanel.BackColor = System.Drawing.Color.Blue
        Me.pnlOrderEntryPanel.Controls.Add(Me.txtValue)
        Me.pnlOrderEntryPanel.Controls.Add(Me.lblValue)
        Me.pnlOrderEntryPanel.Controls.Add(Me.btnBuy)
        Me.pnlOrderEntryPanel.Controls.Add(Me.txtQuantity)
        Me.pnlOrderEntryPanel.Controls.Add(Me.lblQty)
        Me.pnlOrderEntryPanel.Controls.Add(Me.txtPrice)
        Me.pnlOrderEntryPanel.Controls.Add(Me.lblPrice)
        Me.pnlOrderEntryPanel.Controls.Add(Me.cboMarginType)
        Me.pnlOrderEntryPanel.Controls.Add(Me.lblMarginType)
        Me.pnlOrderEntryPanel.Controls.Add(Me.txtCustodianCode)
        Me.pnlOrderEntryPanel.Controls.Add(Me.lblCustodianCode)
        Me.pnlOrderEntryPanel.Controls.Add(Me.txtCPCode)
        Me.pnlOrderEntryPanel.Controls.Add(Me.lblCpCode)
        Me.pnlOrderEntryPanel.Controls.Add(Me.ctlBackOfficeIdControl)
        Me.pnlOrderEntryPanel.Controls.Add(Me.lblLoginId)
        Me.pnlOrderEntryPanel.Controls.Add(Me.cboCategory)
        Me.pnlOrderEntryPanel.Controls.Add(Me.lblCategory)
        Me.pnlOrderEntryPanel.Controls.Add(Me.txtSymbol)
        Me.pnlOrderEntryPanel.Controls.Add(Me.lblSymbol)
        Me.pnlOrderEntryPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOrderEntryPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlOrderEntryPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlOrderEntryPanel.Location = New System.Drawing.Point(3, 240)
        Me.pnlOrderEntryPanel.Name = "pnlOrderEntryPanel"
        Me.pnlOrderEntryPanel.Size = New System.Drawing.Size(1280, 59)
        Me.pnlOrderEntryPanel.TabIndex = 2
        Me.pnlOrderEntryPanel.Visible = False
        '
        'txtValue
        '
        Me.txtValue.BackColor = System.Drawing.Color.White
        Me.txtValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtValue.Location = New System.Drawing.Point(327, 31)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.ReadOnly = True
        Me.txtValue.Size = New System.Drawing.Size(93, 20)
        Me.txtValue.TabIndex = 16
        Me.txtValue.Text = "1"
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblValue.ForeColor = System.Drawing.Color.White
        Me.lblValue.Location = New System.Drawing.Point(279, 35)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(37, 13)
        Me.lblValue.TabIndex = 15
        Me.lblValue.Text = "Value "
        '
        'btnBuy
        '
        Me.btnBuy.ChangeBackGroundImageAtRunTime = False
        Me.btnBuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnBuy.Location = New System.Drawing.Point(1007, 35)
        Me.btnBuy.Name = "btnBuy"
        Me.btnBuy.OverrideForeColor = False
        Me.btnBuy.Size = New System.Drawing.Size(77, 23)
        Me.btnBuy.TabIndex = 8
        Me.btnBuy.Text = "Buy"
        Me.btnBuy.UseVisualStyleBackColor = True
        '
        'txtQuantity
        '
        Me.txtQuantity.BackColor = System.Drawing.Color.White
        Me.txtQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtQuantity.Location = New System.Drawing.Point(498, 8)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(93, 20)
        Me.txtQuantity.TabIndex = 3
        Me.txtQuantity.Text = "1"
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQty.ForeColor = System.Drawing.Color.White
        Me.lblQty.Location = New System.Drawing.Point(450, 10)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(46, 13)
        Me.lblQty.TabIndex = 14
        Me.lblQty.Text = "Quantity"
        '
        'txtPrice
        '
        Me.txtPrice.BackColor = System.Drawing.Color.White
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPrice.Location = New System.Drawing.Point(353, 6)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(93, 20)
        Me.txtPrice.TabIndex = 2
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPrice.ForeColor = System.Drawing.Color.White
        Me.lblPrice.Location = New System.Drawing.Point(322, 8)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(31, 13)
        Me.lblPrice.TabIndex = 12
        Me.lblPrice.Text = "Price"
        '
        'cboMarginType
        '
        Me.cboMarginType.BackColor = System.Drawing.Color.White
        Me.cboMarginType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarginType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarginType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarginType.FormattingEnabled = True
        Me.cboMarginType.IS_ReadOnly = False
        Me.cboMarginType.Location = New System.Drawing.Point(916, 8)
        Me.cboMarginType.Name = "cboMarginType"
        Me.cboMarginType.Size = New System.Drawing.Size(168, 21)
        Me.cboMarginType.TabIndex = 5
        '
        'lblMarginType
        '
        Me.lblMarginType.AutoSize = True
        Me.lblMarginType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarginType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarginType.ForeColor = System.Drawing.Color.White
        Me.lblMarginType.Location = New System.Drawing.Point(848, 11)
        Me.lblMarginType.Name = "lblMarginType"
        Me.lblMarginType.Size = New System.Drawing.Size(66, 13)
        Me.lblMarginType.TabIndex = 10
        Me.lblMarginType.Text = "Margin Type"
        '
        'txtCustodianCode
        '
        Me.txtCustodianCode.BackColor = System.Drawing.Color.White
        Me.txtCustodianCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustodianCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCustodianCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCustodianCode.Location = New System.Drawing.Point(749, 31)
        Me.txtCustodianCode.Name = "txtCustodianCode"
        Me.txtCustodianCode.Size = New System.Drawing.Size(168, 20)
        Me.txtCustodianCode.TabIndex = 7
        '
        'lblCustodianCode
        '
        Me.lblCustodianCode.AutoSize = True
        Me.lblCustodianCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCustodianCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCustodianCode.ForeColor = System.Drawing.Color.White
        Me.lblCustodianCode.Location = New System.Drawing.Point(677, 33)
        Me.lblCustodianCode.Name = "lblCustodianCode"
        Me.lblCustodianCode.Size = New System.Drawing.Size(71, 13)
        Me.lblCustodianCode.TabIndex = 8
        Me.lblCustodianCode.Text = "Custodian ID "
        '
        'txtCPCode
        '
        Me.txtCPCode.BackColor = System.Drawing.Color.White
        Me.txtCPCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCPCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCPCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCPCode.Location = New System.Drawing.Point(507, 31)
        Me.txtCPCode.MaxLength = 20
        Me.txtCPCode.Name = "txtCPCode"
        Me.txtCPCode.Size = New System.Drawing.Size(168, 20)
        Me.txtCPCode.TabIndex = 6
        '
        'lblCpCode
        '
        Me.lblCpCode.AutoSize = True
        Me.lblCpCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCpCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCpCode.ForeColor = System.Drawing.Color.White
        Me.lblCpCode.Location = New System.Drawing.Point(425, 33)
        Me.lblCpCode.Name = "lblCpCode"
        Me.lblCpCode.Size = New System.Drawing.Size(80, 13)
        Me.lblCpCode.TabIndex = 6
        Me.lblCpCode.Text = "Client/CP Code"
        '
        'ctlBackOfficeIdControl
        '
        Me.ctlBackOfficeIdControl.BackColor = System.Drawing.Color.Blue
        Me.ctlBackOfficeIdControl.CheckInstrumentFlag = False
        Me.ctlBackOfficeIdControl.CurrentDMA_Broker = Nothing
        Me.ctlBackOfficeIdControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOfficeIdControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOfficeIdControl.Location = New System.Drawing.Point(677, 8)
        Me.ctlBackOfficeIdControl.LoginDetails = Nothing
        Me.ctlBackOfficeIdControl.Name = "ctlBackOfficeIdControl"
        Me.ctlBackOfficeIdControl.SearchInstitutionalClientsOnly = False
        Me.ctlBackOfficeIdControl.ShowAccountPrefix = False
        Me.ctlBackOfficeIdControl.Size = New System.Drawing.Size(169, 21)
        Me.ctlBackOfficeIdControl.SkipOverride = False
        Me.ctlBackOfficeIdControl.TabIndex = 4
        Me.ctlBackOfficeIdControl.UserId = CType(0, Long)
        '
        'lblLoginId
        '
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginId.ForeColor = System.Drawing.Color.White
        Me.lblLoginId.Location = New System.Drawing.Point(596, 12)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(61, 13)
        Me.lblLoginId.TabIndex = 4
        Me.lblLoginId.Text = "Client Code"
        '
        'cboCategory
        '
        Me.cboCategory.BackColor = System.Drawing.Color.White
        Me.cboCategory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.IS_ReadOnly = False
        Me.cboCategory.Location = New System.Drawing.Point(219, 8)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(82, 21)
        Me.cboCategory.TabIndex = 1
        '
        'lblCategory
        '
        Me.lblCategory.AutoSize = True
        Me.lblCategory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCategory.ForeColor = System.Drawing.Color.White
        Me.lblCategory.Location = New System.Drawing.Point(148, 10)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(49, 13)
        Me.lblCategory.TabIndex = 2
        Me.lblCategory.Text = "Category"
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.Location = New System.Drawing.Point(51, 5)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.ReadOnly = True
        Me.txtSymbol.Size = New System.Drawing.Size(93, 20)
        Me.txtSymbol.TabIndex = 0
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.Color.White
        Me.lblSymbol.Location = New System.Drawing.Point(9, 7)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.TabIndex = 0
        Me.lblSymbol.Text = "Symbol"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.tblButtons, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlWebBrowser, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 302)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1286, 366)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'tblButtons
        '
        Me.tblButtons.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.tblButtons.ColumnCount = 8
        Me.tblButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tblButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.tblButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 650.0!))
        Me.tblButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tblButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.tblButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.tblButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.tblButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 148.0!))
        Me.tblButtons.Controls.Add(Me.btnDeleteOrders, 6, 0)
        Me.tblButtons.Controls.Add(Me.btnLoadFile, 3, 0)
        Me.tblButtons.Controls.Add(Me.btnClearLoadFile, 4, 0)
        Me.tblButtons.Controls.Add(Me.btnSaveOrder, 5, 0)
        Me.tblButtons.Controls.Add(Me.btnUploadOrder, 7, 0)
        Me.tblButtons.Controls.Add(Me.lblNote, 2, 0)
        Me.tblButtons.Controls.Add(Me.chkBulkUpload, 0, 0)
        Me.tblButtons.Controls.Add(Me.btnOFSBuy, 1, 0)
        Me.tblButtons.Location = New System.Drawing.Point(77, 5)
        Me.tblButtons.Name = "tblButtons"
        Me.tblButtons.RowCount = 1
        Me.tblButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblButtons.Size = New System.Drawing.Size(1268, 24)
        Me.tblButtons.TabIndex = 5
        '
        'btnDeleteOrders
        '
        Me.btnDeleteOrders.ChangeBackGroundImageAtRunTime = False
        Me.btnDeleteOrders.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteOrders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDeleteOrders.Location = New System.Drawing.Point(1030, 0)
        Me.btnDeleteOrders.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDeleteOrders.Name = "btnDeleteOrders"
        Me.btnDeleteOrders.OverrideForeColor = False
        Me.btnDeleteOrders.Size = New System.Drawing.Size(90, 24)
        Me.btnDeleteOrders.TabIndex = 7
        Me.btnDeleteOrders.Text = "Delete Orders"
        '
        'btnLoadFile
        '
        Me.btnLoadFile.ChangeBackGroundImageAtRunTime = False
        Me.btnLoadFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoadFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnLoadFile.Location = New System.Drawing.Point(787, 0)
        Me.btnLoadFile.Margin = New System.Windows.Forms.Padding(0)
        Me.btnLoadFile.Name = "btnLoadFile"
        Me.btnLoadFile.OverrideForeColor = False
        Me.btnLoadFile.Size = New System.Drawing.Size(70, 24)
        Me.btnLoadFile.TabIndex = 4
        Me.btnLoadFile.Text = "Load File"
        '
        'btnClearLoadFile
        '
        Me.btnClearLoadFile.ChangeBackGroundImageAtRunTime = False
        Me.btnClearLoadFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClearLoadFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearLoadFile.Location = New System.Drawing.Point(857, 0)
        Me.btnClearLoadFile.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClearLoadFile.Name = "btnClearLoadFile"
        Me.btnClearLoadFile.OverrideForeColor = False
        Me.btnClearLoadFile.Size = New System.Drawing.Size(94, 24)
        Me.btnClearLoadFile.TabIndex = 5
        Me.btnClearLoadFile.Text = "Clear And Load"
        '
        'btnSaveOrder
        '
        Me.btnSaveOrder.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveOrder.Location = New System.Drawing.Point(951, 0)
        Me.btnSaveOrder.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSaveOrder.Name = "btnSaveOrder"
        Me.btnSaveOrder.OverrideForeColor = False
        Me.btnSaveOrder.Size = New System.Drawing.Size(79, 24)
        Me.btnSaveOrder.TabIndex = 6
        Me.btnSaveOrder.Text = "Save Orders"
        '
        'btnUploadOrder
        '
        Me.btnUploadOrder.ChangeBackGroundImageAtRunTime = False
        Me.btnUploadOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUploadOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnUploadOrder.Location = New System.Drawing.Point(1120, 0)
        Me.btnUploadOrder.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUploadOrder.Name = "btnUploadOrder"
        Me.btnUploadOrder.OverrideForeColor = False
        Me.btnUploadOrder.Size = New System.Drawing.Size(84, 24)
        Me.btnUploadOrder.TabIndex = 8
        Me.btnUploadOrder.Text = "Upload Orders"
        '
        'lblNote
        '
        Me.lblNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = System.Drawing.SystemColors.Control
        Me.lblNote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote.Location = New System.Drawing.Point(180, 0)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(604, 24)
        Me.lblNote.SkipBackColorOverride = False
        Me.lblNote.SkipFontOverride = False
        Me.lblNote.SkipForeColorOverride = False
        Me.lblNote.TabIndex = 9
        '
        'btnOFSBuy
        '
        Me.btnOFSBuy.ChangeBackGroundImageAtRunTime = False
        Me.btnOFSBuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOFSBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnOFSBuy.Location = New System.Drawing.Point(87, 2)
        Me.btnOFSBuy.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.btnOFSBuy.Name = "btnOFSBuy"
        Me.btnOFSBuy.OverrideForeColor = False
        Me.btnOFSBuy.Size = New System.Drawing.Size(90, 22)
        Me.btnOFSBuy.TabIndex = 10
        Me.btnOFSBuy.Text = "OFS Buy(F11)"
        '
        'chkBulkUpload
        '
        Me.chkBulkUpload.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkBulkUpload.AutoSize = True
        Me.chkBulkUpload.Location = New System.Drawing.Point(3, 3)
        Me.chkBulkUpload.Name = "chkBulkUpload"
        Me.chkBulkUpload.Size = New System.Drawing.Size(81, 17)
        Me.chkBulkUpload.TabIndex = 0
        Me.chkBulkUpload.Text = "BulkUpload"
        Me.chkBulkUpload.UseVisualStyleBackColor = True
        '
        'pnlWebBrowser
        '
        Me.pnlWebBrowser.Controls.Add(Me.LvwOrdDetails)
        Me.pnlWebBrowser.Controls.Add(Me.WebBrowser1)
        Me.pnlWebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlWebBrowser.Location = New System.Drawing.Point(3, 33)
        Me.pnlWebBrowser.Name = "pnlWebBrowser"
        Me.pnlWebBrowser.Size = New System.Drawing.Size(1280, 330)
        Me.pnlWebBrowser.TabIndex = 6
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
        Me.LvwOrdDetails.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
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
        Me.LvwOrdDetails.MaxID = CType(0, Long)
        Me.LvwOrdDetails.MaxIdColumnIndex = 0
        Me.LvwOrdDetails.MaxIdColumnName = Nothing
        Me.LvwOrdDetails.Name = "LvwOrdDetails"
        Me.LvwOrdDetails.OverlayText.TextColor = System.Drawing.Color.Red
        Me.LvwOrdDetails.OverriddeFont = Nothing
        Me.LvwOrdDetails.OwnerDraw = True
        Me.LvwOrdDetails.RetainListViewEvenAfterClosingForm = False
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
        Me.LvwOrdDetails.Size = New System.Drawing.Size(1280, 330)
        Me.LvwOrdDetails.stopFlicker = False
        Me.LvwOrdDetails.TabIndex = 2
        Me.LvwOrdDetails.Title = "Bulk Orders"
        Me.LvwOrdDetails.TotalIncluded = False
        Me.LvwOrdDetails.UseCompatibleStateImageBehavior = False
        Me.LvwOrdDetails.View = System.Windows.Forms.View.Details
        Me.LvwOrdDetails.VirtualMode = True
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.Size = New System.Drawing.Size(1280, 330)
        Me.WebBrowser1.TabIndex = 5
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ctlInheritedList, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ctlMarketWatchControl, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlOrderEntryPanel, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1286, 302)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'frmOFS
        '
        Me.AcceptButton = Me.btnBuy
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1286, 714)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.MyText = "Offer For Sale"
        Me.Name = "frmOFS"
        Me.Text = "Offer For Sale"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.TableLayoutPanel2, 0)
        Me.Vs2010ContextMenu1.ResumeLayout(False)
        Me.pnlOrderEntryPanel.ResumeLayout(False)
        Me.pnlOrderEntryPanel.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.tblButtons.ResumeLayout(False)
        Me.tblButtons.PerformLayout()
        Me.pnlWebBrowser.ResumeLayout(False)
        CType(Me.LvwOrdDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctlMarketWatchControl As MultiLegMW.MultiLegMW
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents pnlOrderEntryPanel As System.Windows.Forms.Panel
    Friend WithEvents lblMarginType As System.Windows.Forms.Label
    Friend WithEvents txtCustodianCode As GUI.cmpTextbox
    Friend WithEvents lblCustodianCode As System.Windows.Forms.Label
    Friend WithEvents txtCPCode As GUI.cmpTextbox
    Friend WithEvents lblCpCode As System.Windows.Forms.Label
    Friend WithEvents ctlBackOfficeIdControl As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents lblLoginId As System.Windows.Forms.Label
    Friend WithEvents cboCategory As GUI.cmpCombobox
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents txtSymbol As GUI.cmpTextbox
    Friend WithEvents lblSymbol As System.Windows.Forms.Label
    Friend WithEvents cboMarginType As GUI.cmpCombobox
    Friend WithEvents txtQuantity As GUI.cmpTextbox
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents txtPrice As GUI.cmpTextbox
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents btnBuy As GUI.cmpButton
    Friend WithEvents Vs2010ContextMenu1 As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents cmsBuy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtValue As GUI.cmpTextbox
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents tblButtons As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkBulkUpload As System.Windows.Forms.CheckBox
    Friend WithEvents pnlWebBrowser As System.Windows.Forms.Panel
    Friend WithEvents LvwOrdDetails As InheritedList.InheritedVirtualListfast
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents btnLoadFile As GUI.cmpButton
    Friend WithEvents btnClearLoadFile As GUI.cmpButton
    Friend WithEvents btnSaveOrder As GUI.cmpButton
    Friend WithEvents btnDeleteOrders As GUI.cmpButton
    Friend WithEvents btnUploadOrder As GUI.cmpButton
    Friend WithEvents ofdBulkOrder As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblNote As GUI.cmpLabel
    Friend WithEvents btnOFSBuy As GUI.cmpButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
End Class
