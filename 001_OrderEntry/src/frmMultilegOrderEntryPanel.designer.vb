Partial Class frmMultilegOrderEntryPanel
    Inherits GUI.cmpForm

#Region "Windows Form Designer generated code"

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CmpPanel2 = New GUI.cmpPanel(Me.components)
        Me.CmpLabel16 = New GUI.cmpLabel(Me.components)
        Me.chkAON = New GUI.cmpCheckbox(Me.components)
        Me.chkRetainControl = New GUI.cmpCheckbox(Me.components)
        Me.btnAddLeg = New GUI.cmpButton(Me.components)
        Me.btnClear = New GUI.cmpButton(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.CmpPanel3 = New GUI.cmpPanel(Me.components)
        Me.btnBrokerage = New GUI.cmpButton(Me.components)
        Me.cboProductType = New GUI.cmpCombobox(Me.components)
        Me.lblProCli = New GUI.cmpLabel(Me.components)
        Me.cboProClient = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.cboClientType = New GUI.cmpCombobox(Me.components)
        Me.lblLegType = New GUI.cmpLabel(Me.components)
        Me.cboLegType = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.ctlbackofficeid = New LoginBackOfficeIdControl.BackOffice()
        Me.btnSubmit = New GUI.cmpButton(Me.components)
        Me.pnlBase = New GUI.cmpPanel(Me.components)
        Me.pnlLable = New GUI.cmpPanel(Me.components)
        Me.CmpLabel14 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel8 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel11 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel10 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel7 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel6 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel9 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel12 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel13 = New GUI.cmpLabel(Me.components)
        Me.lblProdType = New GUI.cmpLabel(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.CmpPanel2.SuspendLayout()
        Me.CmpPanel3.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        Me.pnlLable.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CmpPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpPanel3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlBase, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(963, 87)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'CmpPanel2
        '
        Me.CmpPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpPanel2.Controls.Add(Me.CmpLabel16)
        Me.CmpPanel2.Controls.Add(Me.chkAON)
        Me.CmpPanel2.Controls.Add(Me.chkRetainControl)
        Me.CmpPanel2.Controls.Add(Me.btnAddLeg)
        Me.CmpPanel2.Controls.Add(Me.btnClear)
        Me.CmpPanel2.Controls.Add(Me.cboExchange)
        Me.CmpPanel2.Controls.Add(Me.CmpLabel1)
        Me.CmpPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpPanel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpPanel2.Location = New System.Drawing.Point(4, 4)
        Me.CmpPanel2.Name = "CmpPanel2"
        Me.CmpPanel2.Size = New System.Drawing.Size(955, 28)
        Me.CmpPanel2.SkipBackColorOverride = False
        Me.CmpPanel2.SkipForeColorOverride = False
        Me.CmpPanel2.TabIndex = 0
        '
        'CmpLabel16
        '
        Me.CmpLabel16.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmpLabel16.AutoSize = True
        Me.CmpLabel16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel16.Location = New System.Drawing.Point(64, 4)
        Me.CmpLabel16.Name = "CmpLabel16"
        Me.CmpLabel16.Size = New System.Drawing.Size(27, 14)
        Me.CmpLabel16.SkipBackColorOverride = False
        Me.CmpLabel16.SkipFontOverride = True
        Me.CmpLabel16.SkipForeColorOverride = False
        Me.CmpLabel16.Text = "ZALVITRO"
        Me.CmpLabel16.Visible = False
        '
        'chkAON
        '
        Me.chkAON.AutoSize = True
        Me.chkAON.BackColor = System.Drawing.SystemColors.Control
        Me.chkAON.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkAON.Location = New System.Drawing.Point(557, 3)
        Me.chkAON.Name = "chkAON"
        Me.chkAON.Size = New System.Drawing.Size(49, 18)
        Me.chkAON.SkipBackColorOverride = False
        Me.chkAON.SkipFontOverride = True
        Me.chkAON.SkipForeColorOverride = False
        Me.chkAON.Text = "AON"
        Me.chkAON.UseVisualStyleBackColor = False
        Me.chkAON.Visible = False
        '
        'chkRetainControl
        '
        Me.chkRetainControl.AutoSize = True
        Me.chkRetainControl.BackColor = System.Drawing.SystemColors.Control
        Me.chkRetainControl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRetainControl.Location = New System.Drawing.Point(609, 3)
        Me.chkRetainControl.Name = "chkRetainControl"
        Me.chkRetainControl.Size = New System.Drawing.Size(104, 18)
        Me.chkRetainControl.SkipBackColorOverride = False
        Me.chkRetainControl.SkipFontOverride = True
        Me.chkRetainControl.SkipForeColorOverride = False
        Me.chkRetainControl.Text = "Retain Control"
        Me.chkRetainControl.UseVisualStyleBackColor = False
        Me.chkRetainControl.Visible = False
        '
        'btnAddLeg
        '
        Me.btnAddLeg.ChangeBackGroundImageAtRunTime = False
        Me.btnAddLeg.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAddLeg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddLeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddLeg.Location = New System.Drawing.Point(795, 0)
        Me.btnAddLeg.Name = "btnAddLeg"
        Me.btnAddLeg.OverrideForeColor = False
        Me.btnAddLeg.Size = New System.Drawing.Size(79, 26)
        Me.btnAddLeg.Text = "Add Leg"
        Me.btnAddLeg.UseVisualStyleBackColor = True
        Me.btnAddLeg.Visible = False
        '
        'btnClear
        '
        Me.btnClear.ChangeBackGroundImageAtRunTime = False
        Me.btnClear.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClear.Location = New System.Drawing.Point(874, 0)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.OverrideForeColor = False
        Me.btnClear.Size = New System.Drawing.Size(79, 26)
        Me.btnClear.TabIndex = 3
        Me.btnClear.Text = "Remove All"
        Me.btnClear.UseVisualStyleBackColor = True
        Me.btnClear.Visible = False
        '
        'cboExchange
        '
        Me.cboExchange.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.FormattingEnabled = True
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(72, 0)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(60, 22)
        Me.cboExchange.TabIndex = 0
        '
        'CmpLabel1
        '
        Me.CmpLabel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel1.Location = New System.Drawing.Point(3, 4)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(62, 14)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = True
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 0
        Me.CmpLabel1.Text = "Exchange:"
        '
        'CmpPanel3
        '
        Me.CmpPanel3.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel3.Controls.Add(Me.btnBrokerage)
        Me.CmpPanel3.Controls.Add(Me.lblProdType)
        Me.CmpPanel3.Controls.Add(Me.cboProductType)
        Me.CmpPanel3.Controls.Add(Me.lblProCli)
        Me.CmpPanel3.Controls.Add(Me.cboProClient)
        Me.CmpPanel3.Controls.Add(Me.CmpLabel3)
        Me.CmpPanel3.Controls.Add(Me.cboClientType)
        Me.CmpPanel3.Controls.Add(Me.lblLegType)
        Me.CmpPanel3.Controls.Add(Me.cboLegType)
        Me.CmpPanel3.Controls.Add(Me.CmpLabel2)
        Me.CmpPanel3.Controls.Add(Me.ctlbackofficeid)
        Me.CmpPanel3.Controls.Add(Me.btnSubmit)
        Me.CmpPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpPanel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpPanel3.Location = New System.Drawing.Point(4, 55)
        Me.CmpPanel3.Name = "CmpPanel3"
        Me.CmpPanel3.Size = New System.Drawing.Size(955, 28)
        Me.CmpPanel3.SkipBackColorOverride = False
        Me.CmpPanel3.SkipForeColorOverride = False
        Me.CmpPanel3.TabIndex = 2
        '
        'btnBrokerage
        '
        Me.btnBrokerage.ChangeBackGroundImageAtRunTime = False
        Me.btnBrokerage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrokerage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnBrokerage.ForeColor = System.Drawing.Color.White
        Me.btnBrokerage.Location = New System.Drawing.Point(884, 0)
        Me.btnBrokerage.Name = "btnBrokerage"
        Me.btnBrokerage.OverrideForeColor = False
        Me.btnBrokerage.Size = New System.Drawing.Size(67, 28)
        Me.btnBrokerage.TabIndex = 39
        Me.btnBrokerage.Text = "Brokerage"
        Me.btnBrokerage.UseVisualStyleBackColor = False
        Me.btnBrokerage.Visible = False
        '
        'cboProductType
        '
        Me.cboProductType.BackColor = System.Drawing.Color.White
        Me.cboProductType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboProductType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboProductType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboProductType.FormattingEnabled = True
        Me.cboProductType.IS_ReadOnly = False
        Me.cboProductType.Location = New System.Drawing.Point(235, 2)
        Me.cboProductType.Name = "cboProductType"
        Me.cboProductType.Size = New System.Drawing.Size(106, 22)
        Me.cboProductType.TabIndex = 2
        '
        'lblProCli
        '
        Me.lblProCli.AutoSize = True
        Me.lblProCli.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProCli.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblProCli.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProCli.Location = New System.Drawing.Point(515, 6)
        Me.lblProCli.Name = "lblProCli"
        Me.lblProCli.Size = New System.Drawing.Size(43, 14)
        Me.lblProCli.SkipBackColorOverride = False
        Me.lblProCli.SkipFontOverride = True
        Me.lblProCli.SkipForeColorOverride = False
        Me.lblProCli.TabIndex = 32
        Me.lblProCli.Text = "&Pro/Cli"
        '
        'cboProClient
        '
        Me.cboProClient.BackColor = System.Drawing.Color.White
        Me.cboProClient.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProClient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboProClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboProClient.FormattingEnabled = True
        Me.cboProClient.IS_ReadOnly = False
        Me.cboProClient.Location = New System.Drawing.Point(562, 2)
        Me.cboProClient.Name = "cboProClient"
        Me.cboProClient.Size = New System.Drawing.Size(73, 22)
        Me.cboProClient.TabIndex = 3
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel3.Location = New System.Drawing.Point(343, 9)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(68, 14)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = True
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 7
        Me.CmpLabel3.Text = "Client Type"
        '
        'cboClientType
        '
        Me.cboClientType.BackColor = System.Drawing.Color.White
        Me.cboClientType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClientType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboClientType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboClientType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboClientType.IS_ReadOnly = False
        Me.cboClientType.Location = New System.Drawing.Point(415, 2)
        Me.cboClientType.Name = "cboClientType"
        Me.cboClientType.Size = New System.Drawing.Size(100, 22)
        Me.cboClientType.TabIndex = 2
        '
        'lblLegType
        '
        Me.lblLegType.AutoSize = True
        Me.lblLegType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLegType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLegType.Location = New System.Drawing.Point(1, 9)
        Me.lblLegType.Name = "lblLegType"
        Me.lblLegType.Size = New System.Drawing.Size(57, 14)
        Me.lblLegType.SkipBackColorOverride = False
        Me.lblLegType.SkipFontOverride = True
        Me.lblLegType.SkipForeColorOverride = False
        Me.lblLegType.TabIndex = 7
        Me.lblLegType.Text = "Leg Type"
        '
        'cboLegType
        '
        Me.cboLegType.BackColor = System.Drawing.Color.White
        Me.cboLegType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLegType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboLegType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboLegType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboLegType.IS_ReadOnly = False
        Me.cboLegType.Location = New System.Drawing.Point(63, 2)
        Me.cboLegType.Name = "cboLegType"
        Me.cboLegType.Size = New System.Drawing.Size(100, 22)
        Me.cboLegType.TabIndex = 1
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel2.Location = New System.Drawing.Point(635, 6)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(37, 14)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = True
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 5
        Me.CmpLabel2.Text = "Cli. ID"
        '
        'ctlbackofficeid
        '
        Me.ctlbackofficeid.BackColor = System.Drawing.SystemColors.Control
        Me.ctlbackofficeid.CheckInstrumentFlag = False
        Me.ctlbackofficeid.CurrentDMA_Broker = Nothing
        Me.ctlbackofficeid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlbackofficeid.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ctlbackofficeid.Location = New System.Drawing.Point(680, 2)
        Me.ctlbackofficeid.LoginDetails = Nothing
        Me.ctlbackofficeid.Name = "ctlbackofficeid"
        Me.ctlbackofficeid.SearchInstitutionalClientsOnly = False
        Me.ctlbackofficeid.ShowAccountPrefix = False
        Me.ctlbackofficeid.Size = New System.Drawing.Size(140, 25)
        Me.ctlbackofficeid.SkipOverride = False
        Me.ctlbackofficeid.TabIndex = 4
        Me.ctlbackofficeid.UserId = CType(0, Long)
        '
        'btnSubmit
        '
        Me.btnSubmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSubmit.ChangeBackGroundImageAtRunTime = False
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSubmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSubmit.Location = New System.Drawing.Point(822, 0)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.OverrideForeColor = False
        Me.btnSubmit.Size = New System.Drawing.Size(59, 28)
        Me.btnSubmit.TabIndex = 4
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'pnlBase
        '
        Me.pnlBase.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBase.Controls.Add(Me.pnlLable)
        Me.pnlBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBase.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlBase.Location = New System.Drawing.Point(4, 39)
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Size = New System.Drawing.Size(955, 9)
        Me.pnlBase.SkipBackColorOverride = False
        Me.pnlBase.SkipForeColorOverride = False
        Me.pnlBase.TabIndex = 1
        '
        'pnlLable
        '
        Me.pnlLable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLable.Controls.Add(Me.CmpLabel14)
        Me.pnlLable.Controls.Add(Me.CmpLabel8)
        Me.pnlLable.Controls.Add(Me.CmpLabel11)
        Me.pnlLable.Controls.Add(Me.CmpLabel10)
        Me.pnlLable.Controls.Add(Me.CmpLabel7)
        Me.pnlLable.Controls.Add(Me.CmpLabel6)
        Me.pnlLable.Controls.Add(Me.CmpLabel5)
        Me.pnlLable.Controls.Add(Me.CmpLabel4)
        Me.pnlLable.Controls.Add(Me.CmpLabel9)
        Me.pnlLable.Controls.Add(Me.CmpLabel12)
        Me.pnlLable.Controls.Add(Me.CmpLabel13)
        Me.pnlLable.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlLable.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlLable.Location = New System.Drawing.Point(0, 0)
        Me.pnlLable.Name = "pnlLable"
        Me.pnlLable.Size = New System.Drawing.Size(955, 22)
        Me.pnlLable.SkipBackColorOverride = True
        Me.pnlLable.SkipForeColorOverride = True
        Me.pnlLable.TabIndex = 0
        '
        'CmpLabel14
        '
        Me.CmpLabel14.AutoSize = True
        Me.CmpLabel14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel14.ForeColor = System.Drawing.Color.Black
        Me.CmpLabel14.Location = New System.Drawing.Point(727, 4)
        Me.CmpLabel14.Name = "CmpLabel14"
        Me.CmpLabel14.Size = New System.Drawing.Size(NO_OF_PARAMETERS, 14)
        Me.CmpLabel14.SkipBackColorOverride = False
        Me.CmpLabel14.SkipFontOverride = True
        Me.CmpLabel14.SkipForeColorOverride = True
        Me.CmpLabel14.TabIndex = 10
        Me.CmpLabel14.Text = "Delete"
        Me.CmpLabel14.Visible = False
        '
        'CmpLabel8
        '
        Me.CmpLabel8.AutoSize = True
        Me.CmpLabel8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel8.ForeColor = System.Drawing.Color.Black
        Me.CmpLabel8.Location = New System.Drawing.Point(745, 4)
        Me.CmpLabel8.Name = "CmpLabel8"
        Me.CmpLabel8.Size = New System.Drawing.Size(63, 14)
        Me.CmpLabel8.SkipBackColorOverride = False
        Me.CmpLabel8.SkipFontOverride = True
        Me.CmpLabel8.SkipForeColorOverride = True
        Me.CmpLabel8.TabIndex = 9
        Me.CmpLabel8.Text = "Ord. Value"
        '
        'CmpLabel11
        '
        Me.CmpLabel11.AutoSize = True
        Me.CmpLabel11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel11.ForeColor = System.Drawing.Color.Black
        Me.CmpLabel11.Location = New System.Drawing.Point(665, 4)
        Me.CmpLabel11.Name = "CmpLabel11"
        Me.CmpLabel11.Size = New System.Drawing.Size(64, 14)
        Me.CmpLabel11.SkipBackColorOverride = False
        Me.CmpLabel11.SkipFontOverride = True
        Me.CmpLabel11.SkipForeColorOverride = True
        Me.CmpLabel11.TabIndex = 8
        Me.CmpLabel11.Text = "TouchLine"
        '
        'CmpLabel10
        '
        Me.CmpLabel10.AutoSize = True
        Me.CmpLabel10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel10.Location = New System.Drawing.Point(362, 4)
        Me.CmpLabel10.Name = "CmpLabel10"
        Me.CmpLabel10.Size = New System.Drawing.Size(40, 14)
        Me.CmpLabel10.SkipBackColorOverride = True
        Me.CmpLabel10.SkipFontOverride = True
        Me.CmpLabel10.SkipForeColorOverride = True
        Me.CmpLabel10.TabIndex = 7
        Me.CmpLabel10.Text = "Expiry"
        '
        'CmpLabel7
        '
        Me.CmpLabel7.AutoSize = True
        Me.CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel7.ForeColor = System.Drawing.Color.Black
        Me.CmpLabel7.Location = New System.Drawing.Point(496, 4)
        Me.CmpLabel7.Name = "CmpLabel7"
        Me.CmpLabel7.Size = New System.Drawing.Size(60, 14)
        Me.CmpLabel7.SkipBackColorOverride = False
        Me.CmpLabel7.SkipFontOverride = True
        Me.CmpLabel7.SkipForeColorOverride = True
        Me.CmpLabel7.TabIndex = 6
        Me.CmpLabel7.Text = "Dis. Qty %"
        Me.CmpLabel7.Visible = False
        '
        'CmpLabel6
        '
        Me.CmpLabel6.AutoSize = True
        Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel6.ForeColor = System.Drawing.Color.Black
        Me.CmpLabel6.Location = New System.Drawing.Point(388, 4)
        Me.CmpLabel6.Name = "CmpLabel6"
        Me.CmpLabel6.Size = New System.Drawing.Size(31, 14)
        Me.CmpLabel6.SkipBackColorOverride = False
        Me.CmpLabel6.SkipFontOverride = True
        Me.CmpLabel6.SkipForeColorOverride = True
        Me.CmpLabel6.TabIndex = 5
        Me.CmpLabel6.Text = "Rate"
        '
        'CmpLabel5
        '
        Me.CmpLabel5.AutoSize = True
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.ForeColor = System.Drawing.Color.Black
        Me.CmpLabel5.Location = New System.Drawing.Point(520, 4)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(25, 14)
        Me.CmpLabel5.SkipBackColorOverride = False
        Me.CmpLabel5.SkipFontOverride = True
        Me.CmpLabel5.SkipForeColorOverride = True
        Me.CmpLabel5.TabIndex = 4
        Me.CmpLabel5.Text = "Qty"
        '
        'CmpLabel4
        '
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.ForeColor = System.Drawing.Color.Black
        Me.CmpLabel4.Location = New System.Drawing.Point(440, 4)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(67, 14)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = True
        Me.CmpLabel4.SkipForeColorOverride = True
        Me.CmpLabel4.TabIndex = 3
        Me.CmpLabel4.Text = "Scrip Code"
        '
        'CmpLabel9
        '
        Me.CmpLabel9.AutoSize = True
        Me.CmpLabel9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel9.ForeColor = System.Drawing.Color.Black
        Me.CmpLabel9.Location = New System.Drawing.Point(159, 4)
        Me.CmpLabel9.Name = "CmpLabel9"
        Me.CmpLabel9.Size = New System.Drawing.Size(48, 14)
        Me.CmpLabel9.SkipBackColorOverride = False
        Me.CmpLabel9.SkipFontOverride = True
        Me.CmpLabel9.SkipForeColorOverride = True
        Me.CmpLabel9.TabIndex = 2
        Me.CmpLabel9.Text = "Scrip ID"
        '
        'CmpLabel12
        '
        Me.CmpLabel12.AutoSize = True
        Me.CmpLabel12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel12.ForeColor = System.Drawing.Color.Black
        Me.CmpLabel12.Location = New System.Drawing.Point(2, 4)
        Me.CmpLabel12.Name = "CmpLabel12"
        Me.CmpLabel12.Size = New System.Drawing.Size(50, 14)
        Me.CmpLabel12.SkipBackColorOverride = False
        Me.CmpLabel12.SkipFontOverride = True
        Me.CmpLabel12.SkipForeColorOverride = True
        Me.CmpLabel12.TabIndex = 1
        Me.CmpLabel12.Text = "Buy/Sell"
        '
        'CmpLabel13
        '
        Me.CmpLabel13.AutoSize = True
        Me.CmpLabel13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel13.ForeColor = System.Drawing.Color.Black
        Me.CmpLabel13.Location = New System.Drawing.Point(70, 4)
        Me.CmpLabel13.Name = "CmpLabel13"
        Me.CmpLabel13.Size = New System.Drawing.Size(46, 14)
        Me.CmpLabel13.SkipBackColorOverride = False
        Me.CmpLabel13.SkipFontOverride = True
        Me.CmpLabel13.SkipForeColorOverride = True
        Me.CmpLabel13.TabIndex = 0
        Me.CmpLabel13.Text = "Market"
        '
        'lblProdType
        '
        Me.lblProdType.AutoSize = True
        Me.lblProdType.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblProdType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProdType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProdType.Location = New System.Drawing.Point(165, 6)
        Me.lblProdType.Name = "lblProdType"
        Me.lblProdType.Size = New System.Drawing.Size(76, 14)
        Me.lblProdType.SkipBackColorOverride = False
        Me.lblProdType.SkipFontOverride = True
        Me.lblProdType.SkipForeColorOverride = False
        Me.lblProdType.TabIndex = 34
        Me.lblProdType.Text = "ProductT&ype"
        '
        'frmMultilegOrderEntryPanel
        '
        Me.AcceptButton = Me.btnSubmit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(963, 112)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(894, 136)
        Me.MyText = "Multileg Order Entry Panel"
        Me.Name = "frmMultilegOrderEntryPanel"
        Me.ShowInTaskbar = False
        Me.SkipForeColorOverride = True
        Me.Text = "Multileg Order Entry Panel"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.CmpPanel2.ResumeLayout(False)
        Me.CmpPanel2.PerformLayout()
        Me.CmpPanel3.ResumeLayout(False)
        Me.CmpPanel3.PerformLayout()
        Me.pnlBase.ResumeLayout(False)
        Me.pnlLable.ResumeLayout(False)
        Me.pnlLable.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
