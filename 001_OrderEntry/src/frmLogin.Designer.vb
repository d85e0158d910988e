Public Partial Class frmLogin
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlLogin = New GUI.cmpPanel(Me.components)
        Me.lblContectUs = New GUI.cmpLabel(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.tabMain = New GUI.cmpTabControl(Me.components)
        Me.tabLogin = New GUI.cmpTabPage(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkbscriptmaster = New GUI.cmpCheckbox(Me.components)
        Me.CmpCheckboxClientmasterfull = New GUI.cmpCheckbox(Me.components)
        Me.CmpCheckboxZALRORO = New GUI.cmpCheckbox(Me.components)
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.chkRetain = New GUI.cmpCheckbox(Me.components)
        Me.btnExit1 = New GUI.cmpButton(Me.components)
        Me.btnLogin = New GUI.cmpButton(Me.components)
        Me.pnlCopyright = New System.Windows.Forms.Panel()
        Me.lblDeclaration = New GUI.cmpLabel(Me.components)
        Me.lblPowered = New GUI.cmpLabel(Me.components)
        Me.pnl2FA = New System.Windows.Forms.Panel()
        Me.tblPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.picAuthenticationImage = New System.Windows.Forms.PictureBox()
        Me.lLGetAuthImageForUser = New System.Windows.Forms.LinkLabel()
        Me.btnSelectImage = New GUI.cmpButton(Me.components)
        Me.pnlTransactionPassword = New System.Windows.Forms.Panel()
        Me.txtTranPassword = New GUI.cmpTextbox(Me.components)
        Me.lblTransPassword = New GUI.cmpLabel(Me.components)
        Me.pnlUserIdPassword = New System.Windows.Forms.Panel()
        Me.txtUserId = New GUI.cmpTextbox(Me.components)
        Me.lblUserId = New GUI.cmpLabel(Me.components)
        Me.txtPassword = New GUI.cmpTextbox(Me.components)
        Me.lblPassword = New GUI.cmpLabel(Me.components)
        Me.pnlBrokerId = New System.Windows.Forms.Panel()
        Me.txtBrokerId = New GUI.cmpTextbox(Me.components)
        Me.lblBrokerId = New GUI.cmpLabel(Me.components)
        Me.tabSettings = New GUI.cmpTabPage(Me.components)
        Me.ctlConnectionSetting = New ConnectionSettings()
        Me.tabForgotPassword = New GUI.cmpTabPage(Me.components)
        Me.btnexit3 = New GUI.cmpButton(Me.components)
        Me.btnFetch = New GUI.cmpButton(Me.components)
        Me.lblPasswordSend = New System.Windows.Forms.Label()
        Me.txtFPBackOfficeId = New GUI.cmpTextbox(Me.components)
        Me.lblEnterLoginId = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblOnWeb = New System.Windows.Forms.Label()
        Me.tlpMulticastMain = New System.Windows.Forms.TableLayoutPanel()
        Me.grpCurrMulticastSettings = New GUI.cmpGroupBox(Me.components)
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCurrInterfaceIP = New GUI.cmpLabel(Me.components)
        Me.txtCurrMulticastPort = New GUI.cmpTextbox(Me.components)
        Me.lblCurrMulticastIP = New GUI.cmpLabel(Me.components)
        Me.lblCurrMulticastPort = New GUI.cmpLabel(Me.components)
        Me.txtCurrMulticastIP = New GUI.cmpTextbox(Me.components)
        Me.cboCurrInterfaceIP = New GUI.cmpCombobox(Me.components)
        Me.grpDerMutlicastSettings = New GUI.cmpGroupBox(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDerInterfaceIP = New GUI.cmpLabel(Me.components)
        Me.txtDerMulticastPort = New GUI.cmpTextbox(Me.components)
        Me.lblDerMulticastIP = New GUI.cmpLabel(Me.components)
        Me.lblDerMulticastPort = New GUI.cmpLabel(Me.components)
        Me.txtDerMulticastIP = New GUI.cmpTextbox(Me.components)
        Me.cboDerInterfaceIP = New GUI.cmpCombobox(Me.components)
        Me.ckbEQMulticast = New GUI.cmpCheckbox(Me.components)
        Me.ckbDerivativeMulticast = New GUI.cmpCheckbox(Me.components)
        Me.ckbCurrencyMulticast = New GUI.cmpCheckbox(Me.components)
        Me.grpEQSettings = New GUI.cmpGroupBox(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblEQInterfaceIP = New GUI.cmpLabel(Me.components)
        Me.txtEQMulticastPort = New GUI.cmpTextbox(Me.components)
        Me.lblEQMutlicastIP = New GUI.cmpLabel(Me.components)
        Me.lblEQMulticastPort = New GUI.cmpLabel(Me.components)
        Me.txtEQMulticastIP = New GUI.cmpTextbox(Me.components)
        Me.cboEQInterfaceIP = New GUI.cmpCombobox(Me.components)
        Me.btnUpdate = New GUI.cmpButton(Me.components)
        Me.lblClientListenSetting = New GUI.cmpLabel(Me.components)
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblClientListenPort = New GUI.cmpLabel(Me.components)
        Me.lblClientListenIP = New GUI.cmpLabel(Me.components)
        Me.txtClientListenIP = New GUI.cmpTextbox(Me.components)
        Me.txtClientListenPort = New GUI.cmpTextbox(Me.components)
        Me.tabViewConnectionSetting = New GUI.cmpTabPage(Me.components)
        Me.sbpreleasedt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Open2FAFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.pnlLogin.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabLogin.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlCopyright.SuspendLayout()
        Me.pnl2FA.SuspendLayout()
        Me.tblPanel.SuspendLayout()
        CType(Me.picAuthenticationImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTransactionPassword.SuspendLayout()
        Me.pnlUserIdPassword.SuspendLayout()
        Me.pnlBrokerId.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.tabForgotPassword.SuspendLayout()
        Me.tlpMulticastMain.SuspendLayout()
        Me.grpCurrMulticastSettings.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.grpDerMutlicastSettings.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.grpEQSettings.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLogin
        '
        Me.pnlLogin.BackColor = System.Drawing.SystemColors.Control
        Me.pnlLogin.Controls.Add(Me.lblContectUs)
        Me.pnlLogin.Controls.Add(Me.btnSave)
        Me.pnlLogin.Controls.Add(Me.tabMain)
        Me.pnlLogin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLogin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlLogin.Location = New System.Drawing.Point(0, 0)
        Me.pnlLogin.Name = "pnlLogin"
        Me.pnlLogin.Size = New System.Drawing.Size(419, 388)
        Me.pnlLogin.SkipBackColorOverride = False
        Me.pnlLogin.SkipForeColorOverride = False
        Me.pnlLogin.TabIndex = 1
        '
        'lblContectUs
        '
        Me.lblContectUs.AutoSize = True
        Me.lblContectUs.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblContectUs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblContectUs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContectUs.Location = New System.Drawing.Point(0, 373)
        Me.lblContectUs.Name = "lblContectUs"
        Me.lblContectUs.Size = New System.Drawing.Size(0, 13)
        Me.lblContectUs.SkipBackColorOverride = False
        Me.lblContectUs.SkipFontOverride = True
        Me.lblContectUs.SkipForeColorOverride = False
        Me.lblContectUs.TabIndex = 41
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(392, 351)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(68, 24)
        Me.btnSave.TabIndex = 40
        Me.btnSave.Text = "&Save"
        '
        'tabMain
        '
        Me.tabMain.Active = True
        Me.tabMain.Controls.Add(Me.tabLogin)
        Me.tabMain.Controls.Add(Me.tabSettings)
        Me.tabMain.Controls.Add(Me.tabForgotPassword)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabMain.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabMain.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tabMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabMain.HotTrack = True
        Me.tabMain.ItemSize = New System.Drawing.Size(0, 26)
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.Padding = New System.Drawing.Point(0, 0)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(419, 373)
        Me.tabMain.TabIndex = 26
        Me.tabMain.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tabLogin
        '
        Me.tabLogin.BackColor = System.Drawing.SystemColors.Control
        Me.tabLogin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabLogin.Controls.Add(Me.GroupBox1)
        Me.tabLogin.Controls.Add(Me.pnlButtons)
        Me.tabLogin.Controls.Add(Me.pnlCopyright)
        Me.tabLogin.Controls.Add(Me.pnl2FA)
        Me.tabLogin.Controls.Add(Me.pnlTransactionPassword)
        Me.tabLogin.Controls.Add(Me.pnlUserIdPassword)
        Me.tabLogin.Controls.Add(Me.pnlBrokerId)
        Me.tabLogin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabLogin.Location = New System.Drawing.Point(4, 30)
        Me.tabLogin.MyText = "Login   "
        Me.tabLogin.Name = "tabLogin"
        Me.tabLogin.ShowCloseButton = False
        Me.tabLogin.Size = New System.Drawing.Size(411, 339)
        Me.tabLogin.TabIndex = 0
        Me.tabLogin.Text = "Login   "
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkbscriptmaster)
        Me.GroupBox1.Controls.Add(Me.CmpCheckboxClientmasterfull)
        Me.GroupBox1.Controls.Add(Me.CmpCheckboxZALRORO)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 287)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(354, 79)
        Me.GroupBox1.TabIndex = 33
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Downloads"
        '
        'chkbscriptmaster
        '
        Me.chkbscriptmaster.AutoSize = True
        Me.chkbscriptmaster.BackColor = System.Drawing.SystemColors.Control
        Me.chkbscriptmaster.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkbscriptmaster.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.chkbscriptmaster.Location = New System.Drawing.Point(7, 47)
        Me.chkbscriptmaster.Name = "chkbscriptmaster"
        Me.chkbscriptmaster.Size = New System.Drawing.Size(88, 17)
        Me.chkbscriptmaster.SkipBackColorOverride = False
        Me.chkbscriptmaster.SkipFontOverride = False
        Me.chkbscriptmaster.SkipForeColorOverride = False
        Me.chkbscriptmaster.TabIndex = 1
        Me.chkbscriptmaster.Text = "Script Master"
        Me.chkbscriptmaster.UseVisualStyleBackColor = False
        '
        'CmpCheckboxClientmasterfull
        '
        Me.CmpCheckboxClientmasterfull.AutoSize = True
        Me.CmpCheckboxClientmasterfull.BackColor = System.Drawing.SystemColors.Control
        Me.CmpCheckboxClientmasterfull.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.CmpCheckboxClientmasterfull.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.CmpCheckboxClientmasterfull.Location = New System.Drawing.Point(6, 21)
        Me.CmpCheckboxClientmasterfull.Name = "CmpCheckboxClientmasterfull"
        Me.CmpCheckboxClientmasterfull.Size = New System.Drawing.Size(87, 17)
        Me.CmpCheckboxClientmasterfull.SkipBackColorOverride = False
        Me.CmpCheckboxClientmasterfull.SkipFontOverride = False
        Me.CmpCheckboxClientmasterfull.SkipForeColorOverride = False
        Me.CmpCheckboxClientmasterfull.TabIndex = 0
        Me.CmpCheckboxClientmasterfull.Text = "Client Master"
        Me.CmpCheckboxClientmasterfull.UseVisualStyleBackColor = False
        '
        'CmpCheckboxZALRORO
        '
        Me.CmpCheckboxZALRORO.AutoSize = True
        Me.CmpCheckboxZALRORO.BackColor = System.Drawing.SystemColors.Control
        Me.CmpCheckboxZALRORO.Checked = True
        Me.CmpCheckboxZALRORO.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CmpCheckboxZALRORO.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.CmpCheckboxZALRORO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.CmpCheckboxZALRORO.Location = New System.Drawing.Point(151, 21)
        Me.CmpCheckboxZALRORO.Name = "CmpCheckboxZALRORO"
        Me.CmpCheckboxZALRORO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmpCheckboxZALRORO.Size = New System.Drawing.Size(169, 17)
        Me.CmpCheckboxZALRORO.SkipBackColorOverride = False
        Me.CmpCheckboxZALRORO.SkipFontOverride = False
        Me.CmpCheckboxZALRORO.SkipForeColorOverride = False
        Me.CmpCheckboxZALRORO.TabIndex = 2
        Me.CmpCheckboxZALRORO.Text = " Local Database (if applicable)"
        Me.CmpCheckboxZALRORO.UseVisualStyleBackColor = False
        Me.CmpCheckboxZALRORO.Visible = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.chkRetain)
        Me.pnlButtons.Controls.Add(Me.btnExit1)
        Me.pnlButtons.Controls.Add(Me.btnLogin)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Location = New System.Drawing.Point(0, 257)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(354, 30)
        Me.pnlButtons.TabIndex = 32
        '
        'chkRetain
        '
        Me.chkRetain.AutoSize = True
        Me.chkRetain.BackColor = System.Drawing.SystemColors.Control
        Me.chkRetain.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkRetain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRetain.Location = New System.Drawing.Point(7, 5)
        Me.chkRetain.Name = "chkRetain"
        Me.chkRetain.Size = New System.Drawing.Size(133, 17)
        Me.chkRetain.SkipBackColorOverride = False
        Me.chkRetain.SkipFontOverride = False
        Me.chkRetain.SkipForeColorOverride = False
        Me.chkRetain.TabIndex = 2
        Me.chkRetain.Text = "Retain Last Login Info."
        Me.chkRetain.UseVisualStyleBackColor = False
        '
        'btnExit1
        '
        Me.btnExit1.ChangeBackGroundImageAtRunTime = False
        Me.btnExit1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExit1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnExit1.Location = New System.Drawing.Point(278, 2)
        Me.btnExit1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnExit1.Name = "btnExit1"
        Me.btnExit1.OverrideForeColor = False
        Me.btnExit1.Size = New System.Drawing.Size(51, 24)
        Me.btnExit1.TabIndex = 1
        Me.btnExit1.Text = "Exit"
        Me.btnExit1.UseVisualStyleBackColor = False
        '
        'btnLogin
        '
        Me.btnLogin.ChangeBackGroundImageAtRunTime = False
        Me.btnLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLogin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnLogin.Location = New System.Drawing.Point(222, 2)
        Me.btnLogin.Margin = New System.Windows.Forms.Padding(0)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.OverrideForeColor = False
        Me.btnLogin.Size = New System.Drawing.Size(51, 24)
        Me.btnLogin.TabIndex = 0
        Me.btnLogin.Text = "&Login"
        Me.btnLogin.UseVisualStyleBackColor = True
        '
        'pnlCopyright
        '
        Me.pnlCopyright.Controls.Add(Me.lblDeclaration)
        Me.pnlCopyright.Controls.Add(Me.lblPowered)
        Me.pnlCopyright.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCopyright.Location = New System.Drawing.Point(0, 205)
        Me.pnlCopyright.Name = "pnlCopyright"
        Me.pnlCopyright.Size = New System.Drawing.Size(354, 52)
        Me.pnlCopyright.TabIndex = 30
        '
        'lblDeclaration
        '
        Me.lblDeclaration.AutoSize = True
        Me.lblDeclaration.BackColor = System.Drawing.SystemColors.Control
        Me.lblDeclaration.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDeclaration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDeclaration.Location = New System.Drawing.Point(56, 30)
        Me.lblDeclaration.Name = "lblDeclaration"
        Me.lblDeclaration.Size = New System.Drawing.Size(255, 13)
        Me.lblDeclaration.SkipBackColorOverride = False
        Me.lblDeclaration.SkipFontOverride = True
        Me.lblDeclaration.SkipForeColorOverride = False
        Me.lblDeclaration.TabIndex = 2
        Me.lblDeclaration.Text = "Note : - Best viewed in 1366x768 resolution"
        Me.lblDeclaration.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPowered
        '
        Me.lblPowered.AutoSize = True
        Me.lblPowered.BackColor = System.Drawing.SystemColors.Control
        Me.lblPowered.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPowered.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblPowered.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPowered.Location = New System.Drawing.Point(3, 8)
        Me.lblPowered.Name = "lblPowered"
        Me.lblPowered.Size = New System.Drawing.Size(341, 13)
        Me.lblPowered.SkipBackColorOverride = False
        Me.lblPowered.SkipFontOverride = False
        Me.lblPowered.SkipForeColorOverride = False
        Me.lblPowered.TabIndex = 0
        Me.lblPowered.Text = "      Powered by Contoso Trading Systems"
        Me.lblPowered.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnl2FA
        '
        Me.pnl2FA.Controls.Add(Me.tblPanel)
        Me.pnl2FA.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl2FA.Location = New System.Drawing.Point(0, 115)
        Me.pnl2FA.Name = "pnl2FA"
        Me.pnl2FA.Size = New System.Drawing.Size(354, 90)
        Me.pnl2FA.TabIndex = 31
        '
        'tblPanel
        '
        Me.tblPanel.ColumnCount = 2
        Me.tblPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblPanel.Controls.Add(Me.picAuthenticationImage, 0, 0)
        Me.tblPanel.Controls.Add(Me.lLGetAuthImageForUser, 1, 1)
        Me.tblPanel.Controls.Add(Me.btnSelectImage, 1, 0)
        Me.tblPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblPanel.Location = New System.Drawing.Point(0, 0)
        Me.tblPanel.Name = "tblPanel"
        Me.tblPanel.RowCount = 2
        Me.tblPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPanel.Size = New System.Drawing.Size(354, 90)
        Me.tblPanel.TabIndex = 0
        '
        'picAuthenticationImage
        '
        Me.picAuthenticationImage.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.picAuthenticationImage.Location = New System.Drawing.Point(174, 12)
        Me.picAuthenticationImage.Name = "picAuthenticationImage"
        Me.picAuthenticationImage.Size = New System.Drawing.Size(70, 20)
        Me.picAuthenticationImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAuthenticationImage.TabIndex = 0
        Me.picAuthenticationImage.TabStop = False
        '
        'lLGetAuthImageForUser
        '
        Me.lLGetAuthImageForUser.AutoSize = True
        Me.lLGetAuthImageForUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lLGetAuthImageForUser.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lLGetAuthImageForUser.LinkColor = System.Drawing.Color.Red
        Me.lLGetAuthImageForUser.Location = New System.Drawing.Point(250, 45)
        Me.lLGetAuthImageForUser.Name = "lLGetAuthImageForUser"
        Me.lLGetAuthImageForUser.Size = New System.Drawing.Size(101, 45)
        Me.lLGetAuthImageForUser.TabIndex = 2
        Me.lLGetAuthImageForUser.TabStop = True
        Me.lLGetAuthImageForUser.Text = "Get Authentication Image"
        Me.lLGetAuthImageForUser.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSelectImage
        '
        Me.btnSelectImage.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSelectImage.AutoSize = True
        Me.btnSelectImage.ChangeBackGroundImageAtRunTime = False
        Me.btnSelectImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectImage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSelectImage.Location = New System.Drawing.Point(270, 9)
        Me.btnSelectImage.Name = "btnSelectImage"
        Me.btnSelectImage.OverrideForeColor = False
        Me.btnSelectImage.Size = New System.Drawing.Size(60, 26)
        Me.btnSelectImage.TabIndex = 1
        Me.btnSelectImage.Text = "Browse"
        '
        'pnlTransactionPassword
        '
        Me.pnlTransactionPassword.Controls.Add(Me.txtTranPassword)
        Me.pnlTransactionPassword.Controls.Add(Me.lblTransPassword)
        Me.pnlTransactionPassword.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTransactionPassword.Location = New System.Drawing.Point(0, 88)
        Me.pnlTransactionPassword.Name = "pnlTransactionPassword"
        Me.pnlTransactionPassword.Size = New System.Drawing.Size(354, 27)
        Me.pnlTransactionPassword.TabIndex = 27
        '
        'txtTranPassword
        '
        Me.txtTranPassword.BackColor = System.Drawing.Color.White
        Me.txtTranPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTranPassword.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtTranPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTranPassword.Location = New System.Drawing.Point(172, 3)
        Me.txtTranPassword.Name = "txtTranPassword"
        Me.txtTranPassword.PasswordChar = "*"c
        Me.txtTranPassword.Size = New System.Drawing.Size(158, 20)
        Me.txtTranPassword.TabIndex = 0
        '
        'lblTransPassword
        '
        Me.lblTransPassword.AutoSize = True
        Me.lblTransPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblTransPassword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTransPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTransPassword.Location = New System.Drawing.Point(42, 6)
        Me.lblTransPassword.Name = "lblTransPassword"
        Me.lblTransPassword.Size = New System.Drawing.Size(132, 13)
        Me.lblTransPassword.SkipBackColorOverride = False
        Me.lblTransPassword.SkipFontOverride = True
        Me.lblTransPassword.SkipForeColorOverride = False
        Me.lblTransPassword.TabIndex = 19
        Me.lblTransPassword.Text = "Transaction Password"
        '
        'pnlUserIdPassword
        '
        Me.pnlUserIdPassword.Controls.Add(Me.txtUserId)
        Me.pnlUserIdPassword.Controls.Add(Me.lblUserId)
        Me.pnlUserIdPassword.Controls.Add(Me.txtPassword)
        Me.pnlUserIdPassword.Controls.Add(Me.lblPassword)
        Me.pnlUserIdPassword.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUserIdPassword.Location = New System.Drawing.Point(0, 31)
        Me.pnlUserIdPassword.Name = "pnlUserIdPassword"
        Me.pnlUserIdPassword.Size = New System.Drawing.Size(354, 57)
        Me.pnlUserIdPassword.TabIndex = 26
        Me.pnlUserIdPassword.Font = New System.Drawing.Font("Arial", 8.25!)
        '
        'txtUserId
        '
        Me.txtUserId.BackColor = System.Drawing.Color.White
        Me.txtUserId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserId.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtUserId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUserId.Location = New System.Drawing.Point(172, 8)
        Me.txtUserId.Name = "txtUserId"
        Me.txtUserId.Size = New System.Drawing.Size(158, 20)
        Me.txtUserId.TabIndex = 0
        '
        'lblUserId
        '
        Me.lblUserId.AutoSize = True
        Me.lblUserId.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUserId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserId.Location = New System.Drawing.Point(44, 11)
        Me.lblUserId.Name = "lblUserId"
        Me.lblUserId.Size = New System.Drawing.Size(41, 14)
        Me.lblUserId.SkipBackColorOverride = False
        Me.lblUserId.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblUserId.SkipFontOverride = True
        Me.lblUserId.SkipForeColorOverride = False
        Me.lblUserId.TabIndex = 11
        Me.lblUserId.Text = "User Id"
        '
        'txtPassword
        '
        Me.txtPassword.BackColor = System.Drawing.Color.White
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPassword.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPassword.Location = New System.Drawing.Point(172, 32)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = "*"c
        Me.txtPassword.Size = New System.Drawing.Size(158, 20)
        Me.txtPassword.TabIndex = 2
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblPassword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPassword.Location = New System.Drawing.Point(44, 34)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(57, 14)
        Me.lblPassword.SkipBackColorOverride = False
        Me.lblPassword.SkipFontOverride = True
        Me.lblPassword.SkipForeColorOverride = False
        Me.lblPassword.TabIndex = 12
        Me.lblPassword.Text = "Password"
        '
        'pnlBrokerId
        '
        Me.pnlBrokerId.Controls.Add(Me.txtBrokerId)
        Me.pnlBrokerId.Controls.Add(Me.lblBrokerId)
        Me.pnlBrokerId.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBrokerId.Location = New System.Drawing.Point(0, 0)
        Me.pnlBrokerId.Name = "pnlBrokerId"
        Me.pnlBrokerId.Size = New System.Drawing.Size(354, 31)
        Me.pnlBrokerId.TabIndex = 25
        '
        'txtBrokerId
        '
        Me.txtBrokerId.BackColor = System.Drawing.Color.White
        Me.txtBrokerId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBrokerId.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtBrokerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBrokerId.Location = New System.Drawing.Point(172, 5)
        Me.txtBrokerId.Name = "txtBrokerId"
        Me.txtBrokerId.Size = New System.Drawing.Size(158, 20)
        Me.txtBrokerId.TabIndex = 0
        '
        'lblBrokerId
        '
        Me.lblBrokerId.AutoSize = True
        Me.lblBrokerId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBrokerId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBrokerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBrokerId.Location = New System.Drawing.Point(44, 8)
        Me.lblBrokerId.Name = "lblBrokerId"
        Me.lblBrokerId.Size = New System.Drawing.Size(59, 13)
        Me.lblBrokerId.SkipBackColorOverride = False
        Me.lblBrokerId.SkipFontOverride = True
        Me.lblBrokerId.SkipForeColorOverride = False
        Me.lblBrokerId.TabIndex = 17
        Me.lblBrokerId.Text = "Broker Id"
        '
        'tabSettings
        '
        Me.tabSettings.BackColor = System.Drawing.SystemColors.Control
        Me.tabSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabSettings.Controls.Add(Me.ctlConnectionSetting)
        Me.tabSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabSettings.Location = New System.Drawing.Point(4, 30)
        Me.tabSettings.MyText = "Connection Settings   "
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.ShowCloseButton = False
        Me.tabSettings.Size = New System.Drawing.Size(192, 66)
        Me.tabSettings.TabIndex = 1
        Me.tabSettings.Text = "Connection Settings   "
        '
        'ctlConnectionSetting
        '
        Me.ctlConnectionSetting.BackColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintMinorR, Byte), Integer), CType(CType(modMDI.gintMinorG, Byte), Integer), CType(CType(modMDI.gintMinorB, Byte), Integer))
        Me.ctlConnectionSetting.Location = New System.Drawing.Point(8, 6)
        Me.ctlConnectionSetting.Name = "ctlConnectionSetting"
        Me.ctlConnectionSetting.Size = New System.Drawing.Size(456, 450)
        Me.ctlConnectionSetting.TabIndex = 66
        '
        'tabForgotPassword
        '
        Me.tabForgotPassword.BackColor = System.Drawing.SystemColors.Control
        Me.tabForgotPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabForgotPassword.Controls.Add(Me.btnexit3)
        Me.tabForgotPassword.Controls.Add(Me.btnFetch)
        Me.tabForgotPassword.Controls.Add(Me.lblPasswordSend)
        Me.tabForgotPassword.Controls.Add(Me.txtFPBackOfficeId)
        Me.tabForgotPassword.Controls.Add(Me.lblEnterLoginId)
        Me.tabForgotPassword.Controls.Add(Me.lblDescription)
        Me.tabForgotPassword.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabForgotPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabForgotPassword.Location = New System.Drawing.Point(4, 30)
        Me.tabForgotPassword.MyText = "Forgot Password   "
        Me.tabForgotPassword.Name = "tabForgotPassword"
        Me.tabForgotPassword.ShowCloseButton = False
        Me.tabForgotPassword.Size = New System.Drawing.Size(192, 66)
        Me.tabForgotPassword.TabIndex = 2
        Me.tabForgotPassword.Text = "Forgot Password   "
        '
        'btnexit3
        '
        Me.btnexit3.ChangeBackGroundImageAtRunTime = False
        Me.btnexit3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnexit3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnexit3.Location = New System.Drawing.Point(244, 87)
        Me.btnexit3.Name = "btnexit3"
        Me.btnexit3.OverrideForeColor = False
        Me.btnexit3.Size = New System.Drawing.Size(56, 24)
        Me.btnexit3.TabIndex = 6
        Me.btnexit3.Text = "Exit"
        '
        'btnFetch
        '
        Me.btnFetch.ChangeBackGroundImageAtRunTime = False
        Me.btnFetch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFetch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFetch.Location = New System.Drawing.Point(147, 87)
        Me.btnFetch.Name = "btnFetch"
        Me.btnFetch.OverrideForeColor = False
        Me.btnFetch.Size = New System.Drawing.Size(96, 24)
        Me.btnFetch.TabIndex = 5
        Me.btnFetch.Text = "Fetch Password"
        '
        'lblPasswordSend
        '
        Me.lblPasswordSend.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPasswordSend.BackColor = System.Drawing.Color.FromArgb(255, 128, 128)
        Me.lblPasswordSend.Location = New System.Drawing.Point(3, 113)
        Me.lblPasswordSend.Name = "lblPasswordSend"
        Me.lblPasswordSend.Size = New System.Drawing.Size(0, 12)
        Me.lblPasswordSend.TabIndex = 4
        Me.lblPasswordSend.Text = "Your Password has been sent to your Email Id."
        Me.lblPasswordSend.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPasswordSend.Visible = False
        '
        'txtFPBackOfficeId
        '
        Me.txtFPBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtFPBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFPBackOfficeId.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtFPBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFPBackOfficeId.Location = New System.Drawing.Point(147, 62)
        Me.txtFPBackOfficeId.Name = "txtFPBackOfficeId"
        Me.txtFPBackOfficeId.Size = New System.Drawing.Size(152, 20)
        Me.txtFPBackOfficeId.TabIndex = 3
        '
        'lblEnterLoginId
        '
        Me.lblEnterLoginId.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblEnterLoginId.Location = New System.Drawing.Point(24, 64)
        Me.lblEnterLoginId.Name = "lblEnterLoginId"
        Me.lblEnterLoginId.Size = New System.Drawing.Size(112, 14)
        Me.lblEnterLoginId.TabIndex = 2
        Me.lblEnterLoginId.Text = "Enter Your Login Id."
        Me.lblEnterLoginId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.lblEnterLoginId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDescription
        '
        Me.lblDescription.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDescription.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.lblDescription.Location = New System.Drawing.Point(21, 5)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(296, 38)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "Please enter your login id credentials for requesting your password to be mailed."
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOnWeb
        '
        Me.lblOnWeb.AutoSize = True
        Me.lblOnWeb.Font = New System.Drawing.Font("Arial", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.lblOnWeb.Location = New System.Drawing.Point(94, 36)
        Me.lblOnWeb.Name = "lblOnWeb"
        Me.lblOnWeb.Size = New System.Drawing.Size(66, 17)
        Me.lblOnWeb.TabIndex = 0
        Me.lblOnWeb.Text = "On Web"
        '
        'tlpMulticastMain
        '
        Me.tlpMulticastMain.ColumnCount = 2
        Me.tlpMulticastMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.48387!))
        Me.tlpMulticastMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 64.51613!))
        Me.tlpMulticastMain.Controls.Add(Me.grpCurrMulticastSettings, 1, 2)
        Me.tlpMulticastMain.Controls.Add(Me.grpDerMutlicastSettings, 1, 1)
        Me.tlpMulticastMain.Controls.Add(Me.ckbEQMulticast, 0, 0)
        Me.tlpMulticastMain.Controls.Add(Me.ckbDerivativeMulticast, 0, 1)
        Me.tlpMulticastMain.Controls.Add(Me.ckbCurrencyMulticast, 0, 2)
        Me.tlpMulticastMain.Controls.Add(Me.grpEQSettings, 1, 0)
        Me.tlpMulticastMain.Controls.Add(Me.btnUpdate, 1, 4)
        Me.tlpMulticastMain.Controls.Add(Me.lblClientListenSetting, 0, 3)
        Me.tlpMulticastMain.Controls.Add(Me.TableLayoutPanel4, 1, 3)
        Me.tlpMulticastMain.Location = New System.Drawing.Point(6, 6)
        Me.tlpMulticastMain.Margin = New System.Windows.Forms.Padding(3, 3, 8, 3)
        Me.tlpMulticastMain.Name = "tlpMulticastMain"
        Me.tlpMulticastMain.RowCount = 5
        Me.tlpMulticastMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpMulticastMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpMulticastMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpMulticastMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.tlpMulticastMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpMulticastMain.Size = New System.Drawing.Size(341, 392)
        Me.tlpMulticastMain.TabIndex = 0
        '
        'grpCurrMulticastSettings
        '
        Me.grpCurrMulticastSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpCurrMulticastSettings.Controls.Add(Me.TableLayoutPanel3)
        Me.grpCurrMulticastSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCurrMulticastSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpCurrMulticastSettings.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.grpCurrMulticastSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpCurrMulticastSettings.Location = New System.Drawing.Point(124, 207)
        Me.grpCurrMulticastSettings.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.grpCurrMulticastSettings.Name = "grpCurrMulticastSettings"
        Me.grpCurrMulticastSettings.Size = New System.Drawing.Size(211, 96)
        Me.grpCurrMulticastSettings.SkipBackColorOverride = False
        Me.grpCurrMulticastSettings.SkipFontOverride = False
        Me.grpCurrMulticastSettings.SkipForeColorOverride = False
        Me.grpCurrMulticastSettings.TabIndex = 5
        Me.grpCurrMulticastSettings.TabStop = False
        Me.grpCurrMulticastSettings.Text = "Currency MulticastSettings"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.85714!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 57.14286!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblCurrInterfaceIP, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCurrMulticastPort, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblCurrMulticastIP, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblCurrMulticastPort, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCurrMulticastIP, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cboCurrInterfaceIP, 1, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(205, 77)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'lblCurrInterfaceIP
        '
        Me.lblCurrInterfaceIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCurrInterfaceIP.AutoSize = True
        Me.lblCurrInterfaceIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurrInterfaceIP.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCurrInterfaceIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrInterfaceIP.Location = New System.Drawing.Point(22, 57)
        Me.lblCurrInterfaceIP.Name = "lblCurrInterfaceIP"
        Me.lblCurrInterfaceIP.Size = New System.Drawing.Size(62, 13)
        Me.lblCurrInterfaceIP.SkipBackColorOverride = False
        Me.lblCurrInterfaceIP.SkipFontOverride = False
        Me.lblCurrInterfaceIP.SkipForeColorOverride = False
        Me.lblCurrInterfaceIP.TabIndex = 5
        Me.lblCurrInterfaceIP.Text = "Interface IP"
        '
        'txtCurrMulticastPort
        '
        Me.txtCurrMulticastPort.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCurrMulticastPort.BackColor = System.Drawing.Color.White
        Me.txtCurrMulticastPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCurrMulticastPort.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtCurrMulticastPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCurrMulticastPort.Location = New System.Drawing.Point(90, 28)
        Me.txtCurrMulticastPort.MaxLength = 6
        Me.txtCurrMulticastPort.Name = "txtCurrMulticastPort"
        Me.txtCurrMulticastPort.Size = New System.Drawing.Size(100, 20)
        Me.txtCurrMulticastPort.TabIndex = 3
        '
        'lblCurrMulticastIP
        '
        Me.lblCurrMulticastIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCurrMulticastIP.AutoSize = True
        Me.lblCurrMulticastIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurrMulticastIP.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCurrMulticastIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrMulticastIP.Location = New System.Drawing.Point(22, 6)
        Me.lblCurrMulticastIP.Name = "lblCurrMulticastIP"
        Me.lblCurrMulticastIP.Size = New System.Drawing.Size(62, 13)
        Me.lblCurrMulticastIP.SkipBackColorOverride = False
        Me.lblCurrMulticastIP.SkipFontOverride = False
        Me.lblCurrMulticastIP.SkipForeColorOverride = False
        Me.lblCurrMulticastIP.TabIndex = 0
        Me.lblCurrMulticastIP.Text = "Multicast IP"
        '
        'lblCurrMulticastPort
        '
        Me.lblCurrMulticastPort.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCurrMulticastPort.AutoSize = True
        Me.lblCurrMulticastPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurrMulticastPort.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCurrMulticastPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrMulticastPort.Location = New System.Drawing.Point(13, 31)
        Me.lblCurrMulticastPort.Name = "lblCurrMulticastPort"
        Me.lblCurrMulticastPort.Size = New System.Drawing.Size(71, 13)
        Me.lblCurrMulticastPort.SkipBackColorOverride = False
        Me.lblCurrMulticastPort.SkipFontOverride = False
        Me.lblCurrMulticastPort.SkipForeColorOverride = False
        Me.lblCurrMulticastPort.TabIndex = 1
        Me.lblCurrMulticastPort.Text = "Multicast Port"
        '
        'txtCurrMulticastIP
        '
        Me.txtCurrMulticastIP.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCurrMulticastIP.BackColor = System.Drawing.Color.White
        Me.txtCurrMulticastIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCurrMulticastIP.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtCurrMulticastIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCurrMulticastIP.Location = New System.Drawing.Point(90, 3)
        Me.txtCurrMulticastIP.MaxLength = 15
        Me.txtCurrMulticastIP.Name = "txtCurrMulticastIP"
        Me.txtCurrMulticastIP.Size = New System.Drawing.Size(100, 20)
        Me.txtCurrMulticastIP.TabIndex = 2
        '
        'cboCurrInterfaceIP
        '
        Me.cboCurrInterfaceIP.BackColor = System.Drawing.Color.White
        Me.cboCurrInterfaceIP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrInterfaceIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCurrInterfaceIP.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboCurrInterfaceIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCurrInterfaceIP.FormattingEnabled = True
        Me.cboCurrInterfaceIP.IS_ReadOnly = False
        Me.cboCurrInterfaceIP.Location = New System.Drawing.Point(90, 53)
        Me.cboCurrInterfaceIP.Name = "cboCurrInterfaceIP"
        Me.cboCurrInterfaceIP.Size = New System.Drawing.Size(100, 21)
        Me.cboCurrInterfaceIP.TabIndex = 6
        '
        'grpDerMutlicastSettings
        '
        Me.grpDerMutlicastSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpDerMutlicastSettings.Controls.Add(Me.TableLayoutPanel2)
        Me.grpDerMutlicastSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpDerMutlicastSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpDerMutlicastSettings.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.grpDerMutlicastSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDerMutlicastSettings.Location = New System.Drawing.Point(124, 105)
        Me.grpDerMutlicastSettings.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.grpDerMutlicastSettings.Name = "grpDerMutlicastSettings"
        Me.grpDerMutlicastSettings.Size = New System.Drawing.Size(211, 96)
        Me.grpDerMutlicastSettings.SkipBackColorOverride = False
        Me.grpDerMutlicastSettings.SkipFontOverride = False
        Me.grpDerMutlicastSettings.SkipForeColorOverride = False
        Me.grpDerMutlicastSettings.TabIndex = 4
        Me.grpDerMutlicastSettings.TabStop = False
        Me.grpDerMutlicastSettings.Text = "Derivative MulticastSettings"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.85714!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 57.14286!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblDerInterfaceIP, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtDerMulticastPort, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDerMulticastIP, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDerMulticastPort, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtDerMulticastIP, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboDerInterfaceIP, 1, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(205, 77)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lblDerInterfaceIP
        '
        Me.lblDerInterfaceIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDerInterfaceIP.AutoSize = True
        Me.lblDerInterfaceIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDerInterfaceIP.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDerInterfaceIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDerInterfaceIP.Location = New System.Drawing.Point(22, 57)
        Me.lblDerInterfaceIP.Name = "lblDerInterfaceIP"
        Me.lblDerInterfaceIP.Size = New System.Drawing.Size(62, 13)
        Me.lblDerInterfaceIP.SkipBackColorOverride = False
        Me.lblDerInterfaceIP.SkipFontOverride = False
        Me.lblDerInterfaceIP.SkipForeColorOverride = False
        Me.lblDerInterfaceIP.TabIndex = 5
        Me.lblDerInterfaceIP.Text = "Interface IP"
        '
        'txtDerMulticastPort
        '
        Me.txtDerMulticastPort.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtDerMulticastPort.BackColor = System.Drawing.Color.White
        Me.txtDerMulticastPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDerMulticastPort.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDerMulticastPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDerMulticastPort.Location = New System.Drawing.Point(90, 28)
        Me.txtDerMulticastPort.MaxLength = 6
        Me.txtDerMulticastPort.Name = "txtDerMulticastPort"
        Me.txtDerMulticastPort.Size = New System.Drawing.Size(100, 20)
        Me.txtDerMulticastPort.TabIndex = 3
        '
        'lblDerMulticastIP
        '
        Me.lblDerMulticastIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDerMulticastIP.AutoSize = True
        Me.lblDerMulticastIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDerMulticastIP.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDerMulticastIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDerMulticastIP.Location = New System.Drawing.Point(22, 6)
        Me.lblDerMulticastIP.Name = "lblDerMulticastIP"
        Me.lblDerMulticastIP.Size = New System.Drawing.Size(62, 13)
        Me.lblDerMulticastIP.SkipBackColorOverride = False
        Me.lblDerMulticastIP.SkipFontOverride = False
        Me.lblDerMulticastIP.SkipForeColorOverride = False
        Me.lblDerMulticastIP.TabIndex = 0
        Me.lblDerMulticastIP.Text = "Multicast IP"
        '
        'lblDerMulticastPort
        '
        Me.lblDerMulticastPort.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDerMulticastPort.AutoSize = True
        Me.lblDerMulticastPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDerMulticastPort.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDerMulticastPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDerMulticastPort.Location = New System.Drawing.Point(13, 31)
        Me.lblDerMulticastPort.Name = "lblDerMulticastPort"
        Me.lblDerMulticastPort.Size = New System.Drawing.Size(71, 13)
        Me.lblDerMulticastPort.SkipBackColorOverride = False
        Me.lblDerMulticastPort.SkipFontOverride = False
        Me.lblDerMulticastPort.SkipForeColorOverride = False
        Me.lblDerMulticastPort.TabIndex = 1
        Me.lblDerMulticastPort.Text = "Multicast Port"
        '
        'txtDerMulticastIP
        '
        Me.txtDerMulticastIP.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtDerMulticastIP.BackColor = System.Drawing.Color.White
        Me.txtDerMulticastIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDerMulticastIP.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDerMulticastIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDerMulticastIP.Location = New System.Drawing.Point(90, 3)
        Me.txtDerMulticastIP.MaxLength = 15
        Me.txtDerMulticastIP.Name = "txtDerMulticastIP"
        Me.txtDerMulticastIP.Size = New System.Drawing.Size(100, 20)
        Me.txtDerMulticastIP.TabIndex = 2
        '
        'cboDerInterfaceIP
        '
        Me.cboDerInterfaceIP.BackColor = System.Drawing.Color.White
        Me.cboDerInterfaceIP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDerInterfaceIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboDerInterfaceIP.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboDerInterfaceIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDerInterfaceIP.FormattingEnabled = True
        Me.cboDerInterfaceIP.IS_ReadOnly = False
        Me.cboDerInterfaceIP.Location = New System.Drawing.Point(90, 53)
        Me.cboDerInterfaceIP.Name = "cboDerInterfaceIP"
        Me.cboDerInterfaceIP.Size = New System.Drawing.Size(100, 21)
        Me.cboDerInterfaceIP.TabIndex = 6
        '
        'ckbEQMulticast
        '
        Me.ckbEQMulticast.AutoSize = True
        Me.ckbEQMulticast.BackColor = System.Drawing.SystemColors.Control
        Me.ckbEQMulticast.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.ckbEQMulticast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbEQMulticast.Location = New System.Drawing.Point(3, 3)
        Me.ckbEQMulticast.Name = "ckbEQMulticast"
        Me.ckbEQMulticast.Size = New System.Drawing.Size(86, 17)
        Me.ckbEQMulticast.SkipBackColorOverride = False
        Me.ckbEQMulticast.SkipFontOverride = False
        Me.ckbEQMulticast.SkipForeColorOverride = False
        Me.ckbEQMulticast.TabIndex = 0
        Me.ckbEQMulticast.Text = "EQ Multicast"
        Me.ckbEQMulticast.UseVisualStyleBackColor = False
        '
        'ckbDerivativeMulticast
        '
        Me.ckbDerivativeMulticast.AutoSize = True
        Me.ckbDerivativeMulticast.BackColor = System.Drawing.SystemColors.Control
        Me.ckbDerivativeMulticast.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.ckbDerivativeMulticast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbDerivativeMulticast.Location = New System.Drawing.Point(3, 105)
        Me.ckbDerivativeMulticast.Name = "ckbDerivativeMulticast"
        Me.ckbDerivativeMulticast.Size = New System.Drawing.Size(115, 17)
        Me.ckbDerivativeMulticast.SkipBackColorOverride = False
        Me.ckbDerivativeMulticast.SkipFontOverride = False
        Me.ckbDerivativeMulticast.SkipForeColorOverride = False
        Me.ckbDerivativeMulticast.TabIndex = 1
        Me.ckbDerivativeMulticast.Text = "Derivative Multicast"
        Me.ckbDerivativeMulticast.UseVisualStyleBackColor = False
        '
        'ckbCurrencyMulticast
        '
        Me.ckbCurrencyMulticast.AutoSize = True
        Me.ckbCurrencyMulticast.BackColor = System.Drawing.SystemColors.Control
        Me.ckbCurrencyMulticast.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.ckbCurrencyMulticast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbCurrencyMulticast.Location = New System.Drawing.Point(3, 207)
        Me.ckbCurrencyMulticast.Name = "ckbCurrencyMulticast"
        Me.ckbCurrencyMulticast.Size = New System.Drawing.Size(113, 17)
        Me.ckbCurrencyMulticast.SkipBackColorOverride = False
        Me.ckbCurrencyMulticast.SkipFontOverride = False
        Me.ckbCurrencyMulticast.SkipForeColorOverride = False
        Me.ckbCurrencyMulticast.TabIndex = 2
        Me.ckbCurrencyMulticast.Text = "Currency Multicast"
        Me.ckbCurrencyMulticast.UseVisualStyleBackColor = False
        '
        'grpEQSettings
        '
        Me.grpEQSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpEQSettings.Controls.Add(Me.TableLayoutPanel1)
        Me.grpEQSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEQSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpEQSettings.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.grpEQSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpEQSettings.Location = New System.Drawing.Point(124, 3)
        Me.grpEQSettings.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.grpEQSettings.Name = "grpEQSettings"
        Me.grpEQSettings.Size = New System.Drawing.Size(211, 96)
        Me.grpEQSettings.SkipBackColorOverride = False
        Me.grpEQSettings.SkipFontOverride = False
        Me.grpEQSettings.SkipForeColorOverride = False
        Me.grpEQSettings.TabIndex = 3
        Me.grpEQSettings.TabStop = False
        Me.grpEQSettings.Text = "EQ MulticastSettings"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.85714!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 57.14286!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblEQInterfaceIP, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtEQMulticastPort, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEQMutlicastIP, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEQMulticastPort, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtEQMulticastIP, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cboEQInterfaceIP, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(205, 77)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblEQInterfaceIP
        '
        Me.lblEQInterfaceIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblEQInterfaceIP.AutoSize = True
        Me.lblEQInterfaceIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEQInterfaceIP.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblEQInterfaceIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEQInterfaceIP.Location = New System.Drawing.Point(22, 57)
        Me.lblEQInterfaceIP.Name = "lblEQInterfaceIP"
        Me.lblEQInterfaceIP.Size = New System.Drawing.Size(62, 13)
        Me.lblEQInterfaceIP.SkipBackColorOverride = False
        Me.lblEQInterfaceIP.SkipFontOverride = False
        Me.lblEQInterfaceIP.SkipForeColorOverride = False
        Me.lblEQInterfaceIP.TabIndex = 4
        Me.lblEQInterfaceIP.Text = "Interface IP"
        '
        'txtEQMulticastPort
        '
        Me.txtEQMulticastPort.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtEQMulticastPort.BackColor = System.Drawing.Color.White
        Me.txtEQMulticastPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEQMulticastPort.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtEQMulticastPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEQMulticastPort.Location = New System.Drawing.Point(90, 28)
        Me.txtEQMulticastPort.MaxLength = 6
        Me.txtEQMulticastPort.Name = "txtEQMulticastPort"
        Me.txtEQMulticastPort.Size = New System.Drawing.Size(100, 20)
        Me.txtEQMulticastPort.TabIndex = 3
        '
        'lblEQMutlicastIP
        '
        Me.lblEQMutlicastIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblEQMutlicastIP.AutoSize = True
        Me.lblEQMutlicastIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEQMutlicastIP.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblEQMutlicastIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEQMutlicastIP.Location = New System.Drawing.Point(22, 6)
        Me.lblEQMutlicastIP.Name = "lblEQMutlicastIP"
        Me.lblEQMutlicastIP.Size = New System.Drawing.Size(62, 13)
        Me.lblEQMutlicastIP.SkipBackColorOverride = False
        Me.lblEQMutlicastIP.SkipFontOverride = False
        Me.lblEQMutlicastIP.SkipForeColorOverride = False
        Me.lblEQMutlicastIP.TabIndex = 0
        Me.lblEQMutlicastIP.Text = "Multicast IP"
        '
        'lblEQMulticastPort
        '
        Me.lblEQMulticastPort.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblEQMulticastPort.AutoSize = True
        Me.lblEQMulticastPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEQMulticastPort.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblEQMulticastPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEQMulticastPort.Location = New System.Drawing.Point(13, 31)
        Me.lblEQMulticastPort.Name = "lblEQMulticastPort"
        Me.lblEQMulticastPort.Size = New System.Drawing.Size(71, 13)
        Me.lblEQMulticastPort.SkipBackColorOverride = False
        Me.lblEQMulticastPort.SkipFontOverride = False
        Me.lblEQMulticastPort.SkipForeColorOverride = False
        Me.lblEQMulticastPort.TabIndex = 1
        Me.lblEQMulticastPort.Text = "Multicast Port"
        '
        'txtEQMulticastIP
        '
        Me.txtEQMulticastIP.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtEQMulticastIP.BackColor = System.Drawing.Color.White
        Me.txtEQMulticastIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEQMulticastIP.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtEQMulticastIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEQMulticastIP.Location = New System.Drawing.Point(90, 3)
        Me.txtEQMulticastIP.MaxLength = 15
        Me.txtEQMulticastIP.Name = "txtEQMulticastIP"
        Me.txtEQMulticastIP.Size = New System.Drawing.Size(100, 20)
        Me.txtEQMulticastIP.TabIndex = 2
        '
        'cboEQInterfaceIP
        '
        Me.cboEQInterfaceIP.BackColor = System.Drawing.Color.White
        Me.cboEQInterfaceIP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEQInterfaceIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboEQInterfaceIP.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboEQInterfaceIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboEQInterfaceIP.FormattingEnabled = True
        Me.cboEQInterfaceIP.IS_ReadOnly = False
        Me.cboEQInterfaceIP.Location = New System.Drawing.Point(90, 53)
        Me.cboEQInterfaceIP.Name = "cboEQInterfaceIP"
        Me.cboEQInterfaceIP.Size = New System.Drawing.Size(100, 21)
        Me.cboEQInterfaceIP.TabIndex = 5
        '
        'btnUpdate
        '
        Me.btnUpdate.ChangeBackGroundImageAtRunTime = False
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnUpdate.Location = New System.Drawing.Point(124, 364)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.OverrideForeColor = False
        Me.btnUpdate.Size = New System.Drawing.Size(77, 23)
        Me.btnUpdate.TabIndex = 6
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'lblClientListenSetting
        '
        Me.lblClientListenSetting.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblClientListenSetting.AutoSize = True
        Me.lblClientListenSetting.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientListenSetting.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblClientListenSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientListenSetting.Location = New System.Drawing.Point(18, 327)
        Me.lblClientListenSetting.Name = "lblClientListenSetting"
        Me.lblClientListenSetting.Size = New System.Drawing.Size(100, 13)
        Me.lblClientListenSetting.SkipBackColorOverride = False
        Me.lblClientListenSetting.SkipFontOverride = False
        Me.lblClientListenSetting.SkipForeColorOverride = False
        Me.lblClientListenSetting.TabIndex = 7
        Me.lblClientListenSetting.Text = "Client Listen Setting"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.58373!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 57.41627!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblClientListenPort, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblClientListenIP, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtClientListenIP, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtClientListenPort, 1, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(124, 309)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(214, 49)
        Me.TableLayoutPanel4.TabIndex = 8
        '
        'lblClientListenPort
        '
        Me.lblClientListenPort.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblClientListenPort.AutoSize = True
        Me.lblClientListenPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientListenPort.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblClientListenPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientListenPort.Location = New System.Drawing.Point(31, 30)
        Me.lblClientListenPort.Name = "lblClientListenPort"
        Me.lblClientListenPort.Size = New System.Drawing.Size(57, 13)
        Me.lblClientListenPort.SkipBackColorOverride = False
        Me.lblClientListenPort.SkipFontOverride = False
        Me.lblClientListenPort.SkipForeColorOverride = False
        Me.lblClientListenPort.TabIndex = 7
        Me.lblClientListenPort.Text = "Listen Port"
        '
        'lblClientListenIP
        '
        Me.lblClientListenIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblClientListenIP.AutoSize = True
        Me.lblClientListenIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientListenIP.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblClientListenIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientListenIP.Location = New System.Drawing.Point(40, 5)
        Me.lblClientListenIP.Name = "lblClientListenIP"
        Me.lblClientListenIP.Size = New System.Drawing.Size(48, 13)
        Me.lblClientListenIP.SkipBackColorOverride = False
        Me.lblClientListenIP.SkipFontOverride = False
        Me.lblClientListenIP.SkipForeColorOverride = False
        Me.lblClientListenIP.TabIndex = 6
        Me.lblClientListenIP.Text = "Listen IP"
        '
        'txtClientListenIP
        '
        Me.txtClientListenIP.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtClientListenIP.BackColor = System.Drawing.Color.White
        Me.txtClientListenIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClientListenIP.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtClientListenIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClientListenIP.Location = New System.Drawing.Point(94, 3)
        Me.txtClientListenIP.MaxLength = 15
        Me.txtClientListenIP.Name = "txtClientListenIP"
        Me.txtClientListenIP.Size = New System.Drawing.Size(100, 20)
        Me.txtClientListenIP.TabIndex = 8
        '
        'txtClientListenPort
        '
        Me.txtClientListenPort.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtClientListenPort.BackColor = System.Drawing.Color.White
        Me.txtClientListenPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClientListenPort.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtClientListenPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClientListenPort.Location = New System.Drawing.Point(94, 27)
        Me.txtClientListenPort.Name = "txtClientListenPort"
        Me.txtClientListenPort.Size = New System.Drawing.Size(100, 20)
        Me.txtClientListenPort.TabIndex = 9
        '
        'tabViewConnectionSetting
        '
        Me.tabViewConnectionSetting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabViewConnectionSetting.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabViewConnectionSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabViewConnectionSetting.Location = New System.Drawing.Point(4, 25)
        Me.tabViewConnectionSetting.MyText = "Connection Setting   "
        Me.tabViewConnectionSetting.Name = "tabViewConnectionSetting"
        Me.tabViewConnectionSetting.ShowCloseButton = False
        Me.tabViewConnectionSetting.Size = New System.Drawing.Size(328, 454)
        Me.tabViewConnectionSetting.TabIndex = 0
        Me.tabViewConnectionSetting.Text = "Connection Setting   "
        '
        'sbpreleasedt
        '
        Me.sbpreleasedt.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpreleasedt.Name = "sbpreleasedt"
        Me.sbpreleasedt.Size = New System.Drawing.Size(4, 17)
        '
        'Open2FAFileDialog
        '
        Me.Open2FAFileDialog.FileName = "Select Your Authentication Image."
        Me.Open2FAFileDialog.Filter = "Image Files(*.PNG;)|*.PNG;"
        '
        'frmLogin
        '
        Me.AcceptButton = Me.btnLogin
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(419, 410)
        Me.Controls.Add(Me.pnlLogin)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Location = New System.Drawing.Point(6, 45)
        Me.MyText = "Login"
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Login"
        Me.Controls.SetChildIndex(Me.pnlLogin, 0)
        Me.pnlLogin.ResumeLayout(False)
        Me.pnlLogin.PerformLayout()
        Me.tabMain.ResumeLayout(False)
        Me.tabLogin.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlButtons.PerformLayout()
        Me.pnlCopyright.ResumeLayout(False)
        Me.pnlCopyright.PerformLayout()
        Me.pnl2FA.ResumeLayout(False)
        Me.tblPanel.ResumeLayout(False)
        Me.tblPanel.PerformLayout()
        CType(Me.picAuthenticationImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTransactionPassword.ResumeLayout(False)
        Me.pnlTransactionPassword.PerformLayout()
        Me.pnlUserIdPassword.ResumeLayout(False)
        Me.pnlUserIdPassword.PerformLayout()
        Me.pnlBrokerId.ResumeLayout(False)
        Me.pnlBrokerId.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabForgotPassword.ResumeLayout(False)
        Me.tabForgotPassword.PerformLayout()
        Me.tlpMulticastMain.ResumeLayout(False)
        Me.tlpMulticastMain.PerformLayout()
        Me.grpCurrMulticastSettings.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.grpDerMutlicastSettings.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.grpEQSettings.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
