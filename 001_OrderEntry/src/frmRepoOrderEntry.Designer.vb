<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRepoOrderEntry
    Inherits System.Windows.Forms.Form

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
        Me.pnlContract = New GUI.cmpPanel(Me.components)
        Me.pnlCommand = New GUI.cmpPanel(Me.components)
        Me.btnSaveOrder = New System.Windows.Forms.Button()
        Me.pnlRollOver = New GUI.cmpPanel(Me.components)
        Me.chkRollOver = New GUI.cmpCheckbox(Me.components)
        Me.ctlRepoContractSelector = New ContractSelector.REPOContractSelector()
        Me.pnlExchange = New GUI.cmpPanel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.pnlUp = New GUI.cmpPanel(Me.components)
        Me.pnlCustodain = New GUI.cmpPanel(Me.components)
        Me.txtCustodainId = New GUI.cmpTextbox(Me.components)
        Me.lblCustodainId = New GUI.cmpLabel(Me.components)
        Me.pnlUcc = New GUI.cmpPanel(Me.components)
        Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice()
        Me.lblAcc = New GUI.cmpLabel(Me.components)
        Me.pnlClientType = New GUI.cmpPanel(Me.components)
        Me.cboClientType = New GUI.cmpCombobox(Me.components)
        Me.lblClientType = New GUI.cmpLabel(Me.components)
        Me.pnlRetentionType = New GUI.cmpPanel(Me.components)
        Me.cboRetentionType = New GUI.cmpCombobox(Me.components)
        Me.lblRetentionType = New GUI.cmpLabel(Me.components)
        Me.pnlOrderType = New GUI.cmpPanel(Me.components)
        Me.cboOrderType = New GUI.cmpCombobox(Me.components)
        Me.lblOrderType = New GUI.cmpLabel(Me.components)
        Me.pnlReporate = New GUI.cmpPanel(Me.components)
        Me.txtReporate = New GUI.cmpTextbox(Me.components)
        Me.lblReporate = New GUI.cmpLabel(Me.components)
        Me.pnlAmount = New GUI.cmpPanel(Me.components)
        Me.txtAmount = New GUI.cmpTextbox(Me.components)
        Me.lblAmount = New GUI.cmpLabel(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlContract.SuspendLayout()
        Me.pnlCommand.SuspendLayout()
        Me.pnlRollOver.SuspendLayout()
        Me.pnlExchange.SuspendLayout()
        Me.pnlUp.SuspendLayout()
        Me.pnlCustodain.SuspendLayout()
        Me.pnlUcc.SuspendLayout()
        Me.pnlClientType.SuspendLayout()
        Me.pnlRetentionType.SuspendLayout()
        Me.pnlOrderType.SuspendLayout()
        Me.pnlReporate.SuspendLayout()
        Me.pnlAmount.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.pnlContract, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlUp, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(902, 64)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'pnlContract
        '
        Me.pnlContract.BackColor = System.Drawing.SystemColors.Control
        Me.pnlContract.Controls.Add(Me.pnlCommand)
        Me.pnlContract.Controls.Add(Me.pnlRollOver)
        Me.pnlContract.Controls.Add(Me.ctlRepoContractSelector)
        Me.pnlContract.Controls.Add(Me.pnlExchange)
        Me.pnlContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlContract.Location = New System.Drawing.Point(3, 36)
        Me.pnlContract.Name = "pnlContract"
        Me.pnlContract.Size = New System.Drawing.Size(873, 27)
        Me.pnlContract.SkipBackColorOverride = False
        Me.pnlContract.SkipForeColorOverride = False
        Me.pnlContract.TabIndex = 1
        '
        'pnlCommand
        '
        Me.pnlCommand.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCommand.Controls.Add(Me.btnSaveOrder)
        Me.pnlCommand.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlCommand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlCommand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlCommand.Location = New System.Drawing.Point(676, 0)
        Me.pnlCommand.Name = "pnlCommand"
        Me.pnlCommand.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.pnlCommand.Size = New System.Drawing.Size(79, 27)
        Me.pnlCommand.SkipBackColorOverride = False
        Me.pnlCommand.SkipForeColorOverride = False
        Me.pnlCommand.TabIndex = 3
        '
        'btnSaveOrder
        '
        Me.btnSaveOrder.BackColor = System.Drawing.SystemColors.Window
        Me.btnSaveOrder.CausesValidation = False
        Me.btnSaveOrder.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSaveOrder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveOrder.ForeColor = System.Drawing.Color.Black
        Me.btnSaveOrder.Location = New System.Drawing.Point(4, 0)
        Me.btnSaveOrder.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSaveOrder.Name = "btnSaveOrder"
        Me.btnSaveOrder.Size = New System.Drawing.Size(75, 27)
        Me.btnSaveOrder.TabIndex = 0
        Me.btnSaveOrder.Text = "BORROWER"
        Me.btnSaveOrder.UseVisualStyleBackColor = False
        '
        'pnlRollOver
        '
        Me.pnlRollOver.AutoSize = True
        Me.pnlRollOver.BackColor = System.Drawing.SystemColors.Control
        Me.pnlRollOver.Controls.Add(Me.chkRollOver)
        Me.pnlRollOver.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlRollOver.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlRollOver.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlRollOver.Location = New System.Drawing.Point(601, 0)
        Me.pnlRollOver.Name = "pnlRollOver"
        Me.pnlRollOver.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.pnlRollOver.Size = New System.Drawing.Size(75, 27)
        Me.pnlRollOver.SkipBackColorOverride = False
        Me.pnlRollOver.SkipForeColorOverride = False
        Me.pnlRollOver.TabIndex = 2
        '
        'chkRollOver
        '
        Me.chkRollOver.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkRollOver.AutoSize = True
        Me.chkRollOver.BackColor = System.Drawing.SystemColors.Control
        Me.chkRollOver.Checked = False
        Me.chkRollOver.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRollOver.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRollOver.Location = New System.Drawing.Point(-5, 3)
        Me.chkRollOver.Name = "chkRollOver"
        Me.chkRollOver.Size = New System.Drawing.Size(75, 17)
        Me.chkRollOver.SkipBackColorOverride = False
        Me.chkRollOver.SkipFontOverride = True
        Me.chkRollOver.SkipForeColorOverride = False
        Me.chkRollOver.TabIndex = 0
        Me.chkRollOver.Text = "RollOver"
        Me.chkRollOver.UseVisualStyleBackColor = False
        '
        'ctlRepoContractSelector
        '
        Me.ctlRepoContractSelector.AutoSize = True
        Me.ctlRepoContractSelector.BackColor = System.Drawing.SystemColors.Control
        Me.ctlRepoContractSelector.CurrentToken = 0
        Me.ctlRepoContractSelector.Dock = System.Windows.Forms.DockStyle.Left
        Me.ctlRepoContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlRepoContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlRepoContractSelector.Location = New System.Drawing.Point(76, 0)
        Me.ctlRepoContractSelector.MaturityDate = ""
        Me.ctlRepoContractSelector.MinimumSize = New System.Drawing.Size(525, 25)
        Me.ctlRepoContractSelector.Name = "ctlRepoContractSelector"
        Me.ctlRepoContractSelector.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.ctlRepoContractSelector.RepoTenure = ""
        Me.ctlRepoContractSelector.RepoType = ""
        Me.ctlRepoContractSelector.SecurityType = ""
        Me.ctlRepoContractSelector.SettlementType = ""
        Me.ctlRepoContractSelector.Size = New System.Drawing.Size(525, 27)
        Me.ctlRepoContractSelector.SkipOverride = False
        Me.ctlRepoContractSelector.Symbol = ""
        Me.ctlRepoContractSelector.TabIndex = 0
        '
        'pnlExchange
        '
        Me.pnlExchange.AutoSize = True
        Me.pnlExchange.BackColor = System.Drawing.SystemColors.Control
        Me.pnlExchange.Controls.Add(Me.cboExchange)
        Me.pnlExchange.Controls.Add(Me.lblExchange)
        Me.pnlExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlExchange.Location = New System.Drawing.Point(0, 0)
        Me.pnlExchange.Name = "pnlExchange"
        Me.pnlExchange.Size = New System.Drawing.Size(76, 27)
        Me.pnlExchange.SkipBackColorOverride = False
        Me.pnlExchange.SkipForeColorOverride = False
        Me.pnlExchange.TabIndex = 3
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.FormattingEnabled = True
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(31, 0)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(45, 21)
        Me.cboExchange.TabIndex = 1
        Me.cboExchange.Text = "ZALVITRO"
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(0, 0)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.lblExchange.Size = New System.Drawing.Size(31, 16)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Text = "Exch"
        '
        'pnlUp
        '
        Me.pnlUp.BackColor = System.Drawing.SystemColors.Control
        Me.pnlUp.Controls.Add(Me.pnlCustodain)
        Me.pnlUp.Controls.Add(Me.pnlUcc)
        Me.pnlUp.Controls.Add(Me.pnlClientType)
        Me.pnlUp.Controls.Add(Me.pnlRetentionType)
        Me.pnlUp.Controls.Add(Me.pnlOrderType)
        Me.pnlUp.Controls.Add(Me.pnlReporate)
        Me.pnlUp.Controls.Add(Me.pnlAmount)
        Me.pnlUp.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlUp.Location = New System.Drawing.Point(0, 0)
        Me.pnlUp.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlUp.Name = "pnlUp"
        Me.pnlUp.Size = New System.Drawing.Size(900, 33)
        Me.pnlUp.SkipBackColorOverride = False
        Me.pnlUp.SkipForeColorOverride = False
        Me.pnlUp.TabIndex = 0
        '
        'pnlCustodain
        '
        Me.pnlCustodain.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCustodain.Controls.Add(Me.txtCustodainId)
        Me.pnlCustodain.Controls.Add(Me.lblCustodainId)
        Me.pnlCustodain.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlCustodain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlCustodain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlCustodain.Location = New System.Drawing.Point(781, 0)
        Me.pnlCustodain.Name = "pnlCustodain"
        Me.pnlCustodain.Size = New System.Drawing.Size(117, 33)
        Me.pnlCustodain.SkipBackColorOverride = False
        Me.pnlCustodain.SkipForeColorOverride = False
        Me.pnlCustodain.TabIndex = 7
        '
        'txtCustodainId
        '
        Me.txtCustodainId.BackColor = System.Drawing.Color.White
        Me.txtCustodainId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustodainId.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtCustodainId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCustodainId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCustodainId.Location = New System.Drawing.Point(67, 0)
        Me.txtCustodainId.MaxLength = 12
        Me.txtCustodainId.Name = "txtCustodainId"
        Me.txtCustodainId.Size = New System.Drawing.Size(48, 20)
        Me.txtCustodainId.TabIndex = 1
        '
        'lblCustodainId
        '
        Me.lblCustodainId.AutoSize = True
        Me.lblCustodainId.BackColor = System.Drawing.SystemColors.Control
        Me.lblCustodainId.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblCustodainId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCustodainId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCustodainId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCustodainId.Location = New System.Drawing.Point(0, 0)
        Me.lblCustodainId.Margin = New System.Windows.Forms.Padding(3)
        Me.lblCustodainId.Name = "lblCustodainId"
        Me.lblCustodainId.Padding = New System.Windows.Forms.Padding(1, 2, 0, 0)
        Me.lblCustodainId.Size = New System.Drawing.Size(67, 15)
        Me.lblCustodainId.SkipBackColorOverride = False
        Me.lblCustodainId.SkipFontOverride = False
        Me.lblCustodainId.SkipForeColorOverride = False
        Me.lblCustodainId.TabIndex = 0
        Me.lblCustodainId.Text = "Custodian Id"
        '
        'pnlUcc
        '
        Me.pnlUcc.AutoSize = True
        Me.pnlUcc.BackColor = System.Drawing.SystemColors.Control
        Me.pnlUcc.Controls.Add(Me.ctlBackOfficeId)
        Me.pnlUcc.Controls.Add(Me.lblAcc)
        Me.pnlUcc.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlUcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlUcc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlUcc.Location = New System.Drawing.Point(611, 0)
        Me.pnlUcc.Name = "pnlUcc"
        Me.pnlUcc.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlUcc.Size = New System.Drawing.Size(170, 33)
        Me.pnlUcc.SkipBackColorOverride = False
        Me.pnlUcc.SkipForeColorOverride = False
        Me.pnlUcc.TabIndex = 6
        '
        'ctlBackOfficeId
        '
        Me.ctlBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOfficeId.CheckInstrumentFlag = False
        Me.ctlBackOfficeId.CurrentDMA_Broker = Nothing
        Me.ctlBackOfficeId.Dock = System.Windows.Forms.DockStyle.Left
        Me.ctlBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOfficeId.Location = New System.Drawing.Point(28, 1)
        Me.ctlBackOfficeId.LoginDetails = Nothing
        Me.ctlBackOfficeId.Name = "ctlBackOfficeId"
        Me.ctlBackOfficeId.Padding = New System.Windows.Forms.Padding(1, 2, 0, 0)
        Me.ctlBackOfficeId.SearchInstitutionalClientsOnly = False
        Me.ctlBackOfficeId.ShowAccountPrefix = False
        Me.ctlBackOfficeId.Size = New System.Drawing.Size(141, 31)
        Me.ctlBackOfficeId.SkipOverride = False
        Me.ctlBackOfficeId.TabIndex = 2
        Me.ctlBackOfficeId.UserId = 0
        '
        'lblAcc
        '
        Me.lblAcc.AutoSize = True
        Me.lblAcc.BackColor = System.Drawing.SystemColors.Control
        Me.lblAcc.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblAcc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAcc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAcc.Location = New System.Drawing.Point(1, 1)
        Me.lblAcc.Margin = New System.Windows.Forms.Padding(3)
        Me.lblAcc.Name = "lblAcc"
        Me.lblAcc.Padding = New System.Windows.Forms.Padding(1, 2, 0, 0)
        Me.lblAcc.Size = New System.Drawing.Size(27, 15)
        Me.lblAcc.SkipBackColorOverride = False
        Me.lblAcc.SkipFontOverride = False
        Me.lblAcc.SkipForeColorOverride = False
        Me.lblAcc.TabIndex = 1
        Me.lblAcc.Text = "Acc"
        '
        'pnlClientType
        '
        Me.pnlClientType.BackColor = System.Drawing.SystemColors.Control
        Me.pnlClientType.Controls.Add(Me.cboClientType)
        Me.pnlClientType.Controls.Add(Me.lblClientType)
        Me.pnlClientType.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlClientType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlClientType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlClientType.Location = New System.Drawing.Point(485, 0)
        Me.pnlClientType.Name = "pnlClientType"
        Me.pnlClientType.Size = New System.Drawing.Size(126, 33)
        Me.pnlClientType.SkipBackColorOverride = False
        Me.pnlClientType.SkipForeColorOverride = False
        Me.pnlClientType.TabIndex = 5
        '
        'cboClientType
        '
        Me.cboClientType.BackColor = System.Drawing.Color.White
        Me.cboClientType.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboClientType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboClientType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboClientType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboClientType.FormattingEnabled = True
        Me.cboClientType.IS_ReadOnly = False
        Me.cboClientType.Location = New System.Drawing.Point(61, 0)
        Me.cboClientType.Name = "cboClientType"
        Me.cboClientType.Size = New System.Drawing.Size(63, 21)
        Me.cboClientType.TabIndex = 1
        '
        'lblClientType
        '
        Me.lblClientType.AutoSize = True
        Me.lblClientType.BackColor = System.Drawing.SystemColors.Control
        Me.lblClientType.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblClientType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblClientType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientType.Location = New System.Drawing.Point(0, 0)
        Me.lblClientType.Margin = New System.Windows.Forms.Padding(3)
        Me.lblClientType.Name = "lblClientType"
        Me.lblClientType.Padding = New System.Windows.Forms.Padding(1, 2, 0, 0)
        Me.lblClientType.Size = New System.Drawing.Size(61, 15)
        Me.lblClientType.SkipBackColorOverride = False
        Me.lblClientType.SkipFontOverride = False
        Me.lblClientType.SkipForeColorOverride = False
        Me.lblClientType.TabIndex = 0
        Me.lblClientType.Text = "Client Type"
        '
        'pnlRetentionType
        '
        Me.pnlRetentionType.BackColor = System.Drawing.SystemColors.Control
        Me.pnlRetentionType.Controls.Add(Me.cboRetentionType)
        Me.pnlRetentionType.Controls.Add(Me.lblRetentionType)
        Me.pnlRetentionType.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlRetentionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlRetentionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlRetentionType.Location = New System.Drawing.Point(351, 0)
        Me.pnlRetentionType.Name = "pnlRetentionType"
        Me.pnlRetentionType.Size = New System.Drawing.Size(134, 33)
        Me.pnlRetentionType.SkipBackColorOverride = False
        Me.pnlRetentionType.SkipForeColorOverride = False
        Me.pnlRetentionType.TabIndex = 4
        '
        'cboRetentionType
        '
        Me.cboRetentionType.BackColor = System.Drawing.Color.White
        Me.cboRetentionType.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboRetentionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRetentionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRetentionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRetentionType.FormattingEnabled = True
        Me.cboRetentionType.IS_ReadOnly = False
        Me.cboRetentionType.Location = New System.Drawing.Point(81, 0)
        Me.cboRetentionType.Name = "cboRetentionType"
        Me.cboRetentionType.Size = New System.Drawing.Size(53, 21)
        Me.cboRetentionType.TabIndex = 1
        '
        'lblRetentionType
        '
        Me.lblRetentionType.AutoSize = True
        Me.lblRetentionType.BackColor = System.Drawing.SystemColors.Control
        Me.lblRetentionType.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblRetentionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRetentionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRetentionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRetentionType.Location = New System.Drawing.Point(0, 0)
        Me.lblRetentionType.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRetentionType.Name = "lblRetentionType"
        Me.lblRetentionType.Padding = New System.Windows.Forms.Padding(1, 2, 0, 0)
        Me.lblRetentionType.Size = New System.Drawing.Size(81, 15)
        Me.lblRetentionType.SkipBackColorOverride = False
        Me.lblRetentionType.SkipFontOverride = False
        Me.lblRetentionType.SkipForeColorOverride = False
        Me.lblRetentionType.TabIndex = 0
        Me.lblRetentionType.Text = "Retention Type"
        '
        'pnlOrderType
        '
        Me.pnlOrderType.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOrderType.Controls.Add(Me.cboOrderType)
        Me.pnlOrderType.Controls.Add(Me.lblOrderType)
        Me.pnlOrderType.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlOrderType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlOrderType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlOrderType.Location = New System.Drawing.Point(228, 0)
        Me.pnlOrderType.Name = "pnlOrderType"
        Me.pnlOrderType.Size = New System.Drawing.Size(123, 33)
        Me.pnlOrderType.SkipBackColorOverride = False
        Me.pnlOrderType.SkipForeColorOverride = False
        Me.pnlOrderType.TabIndex = 3
        '
        'cboOrderType
        '
        Me.cboOrderType.BackColor = System.Drawing.Color.White
        Me.cboOrderType.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboOrderType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOrderType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOrderType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboOrderType.FormattingEnabled = True
        Me.cboOrderType.IS_ReadOnly = False
        Me.cboOrderType.Location = New System.Drawing.Point(61, 0)
        Me.cboOrderType.Name = "cboOrderType"
        Me.cboOrderType.Size = New System.Drawing.Size(60, 21)
        Me.cboOrderType.TabIndex = 1
        '
        'lblOrderType
        '
        Me.lblOrderType.AutoSize = True
        Me.lblOrderType.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrderType.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblOrderType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrderType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrderType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrderType.Location = New System.Drawing.Point(0, 0)
        Me.lblOrderType.Margin = New System.Windows.Forms.Padding(3)
        Me.lblOrderType.Name = "lblOrderType"
        Me.lblOrderType.Padding = New System.Windows.Forms.Padding(1, 2, 0, 0)
        Me.lblOrderType.Size = New System.Drawing.Size(61, 15)
        Me.lblOrderType.SkipBackColorOverride = False
        Me.lblOrderType.SkipFontOverride = False
        Me.lblOrderType.SkipForeColorOverride = False
        Me.lblOrderType.TabIndex = 0
        Me.lblOrderType.Text = "Order Type"
        '
        'pnlReporate
        '
        Me.pnlReporate.BackColor = System.Drawing.SystemColors.Control
        Me.pnlReporate.Controls.Add(Me.txtReporate)
        Me.pnlReporate.Controls.Add(Me.lblReporate)
        Me.pnlReporate.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlReporate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlReporate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlReporate.Location = New System.Drawing.Point(123, 0)
        Me.pnlReporate.Name = "pnlReporate"
        Me.pnlReporate.Size = New System.Drawing.Size(105, 33)
        Me.pnlReporate.SkipBackColorOverride = False
        Me.pnlReporate.SkipForeColorOverride = False
        Me.pnlReporate.TabIndex = 2
        '
        'txtReporate
        '
        Me.txtReporate.BackColor = System.Drawing.Color.White
        Me.txtReporate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReporate.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtReporate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtReporate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtReporate.Location = New System.Drawing.Point(55, 0)
        Me.txtReporate.MaxLength = 8
        Me.txtReporate.Name = "txtReporate"
        Me.txtReporate.Size = New System.Drawing.Size(49, 20)
        Me.txtReporate.TabIndex = 1
        '
        'lblReporate
        '
        Me.lblReporate.AutoSize = True
        Me.lblReporate.BackColor = System.Drawing.SystemColors.Control
        Me.lblReporate.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblReporate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblReporate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblReporate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReporate.Location = New System.Drawing.Point(0, 0)
        Me.lblReporate.Margin = New System.Windows.Forms.Padding(3)
        Me.lblReporate.Name = "lblReporate"
        Me.lblReporate.Padding = New System.Windows.Forms.Padding(1, 2, 0, 0)
        Me.lblReporate.Size = New System.Drawing.Size(55, 15)
        Me.lblReporate.SkipBackColorOverride = False
        Me.lblReporate.SkipFontOverride = False
        Me.lblReporate.SkipForeColorOverride = False
        Me.lblReporate.TabIndex = 0
        Me.lblReporate.Text = "Repo rate"
        '
        'pnlAmount
        '
        Me.pnlAmount.AutoSize = True
        Me.pnlAmount.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAmount.Controls.Add(Me.txtAmount)
        Me.pnlAmount.Controls.Add(Me.lblAmount)
        Me.pnlAmount.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAmount.Location = New System.Drawing.Point(0, 0)
        Me.pnlAmount.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlAmount.Name = "pnlAmount"
        Me.pnlAmount.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.pnlAmount.Size = New System.Drawing.Size(123, 33)
        Me.pnlAmount.SkipBackColorOverride = False
        Me.pnlAmount.SkipForeColorOverride = False
        Me.pnlAmount.TabIndex = 1
        '
        'txtAmount
        '
        Me.txtAmount.BackColor = System.Drawing.Color.White
        Me.txtAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAmount.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAmount.Location = New System.Drawing.Point(58, 0)
        Me.txtAmount.MaxLength = 20
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(64, 20)
        Me.txtAmount.TabIndex = 1
        '
        'lblAmount
        '
        Me.lblAmount.AutoSize = True
        Me.lblAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAmount.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAmount.Location = New System.Drawing.Point(0, 0)
        Me.lblAmount.Margin = New System.Windows.Forms.Padding(3)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Padding = New System.Windows.Forms.Padding(1, 2, 0, 0)
        Me.lblAmount.Size = New System.Drawing.Size(58, 15)
        Me.lblAmount.SkipBackColorOverride = False
        Me.lblAmount.SkipFontOverride = False
        Me.lblAmount.SkipForeColorOverride = False
        Me.lblAmount.TabIndex = 0
        Me.lblAmount.Text = "Amt(In lac)"
        '
        'frmRepoOrderEntry
        '
        Me.AcceptButton = Me.btnSaveOrder
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(904, 68)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(910, 97)
        Me.MinimizeBox = False
        Me.Name = "frmRepoOrderEntry"
        Me.ShowInTaskbar = False
        Me.Text = "Repo Order Entry"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlContract.ResumeLayout(False)
        Me.pnlContract.PerformLayout()
        Me.pnlCommand.ResumeLayout(False)
        Me.pnlRollOver.ResumeLayout(False)
        Me.pnlRollOver.PerformLayout()
        Me.pnlExchange.ResumeLayout(False)
        Me.pnlExchange.PerformLayout()
        Me.pnlUp.ResumeLayout(False)
        Me.pnlUp.PerformLayout()
        Me.pnlCustodain.ResumeLayout(False)
        Me.pnlCustodain.PerformLayout()
        Me.pnlUcc.ResumeLayout(False)
        Me.pnlUcc.PerformLayout()
        Me.pnlClientType.ResumeLayout(False)
        Me.pnlClientType.PerformLayout()
        Me.pnlRetentionType.ResumeLayout(False)
        Me.pnlRetentionType.PerformLayout()
        Me.pnlOrderType.ResumeLayout(False)
        Me.pnlOrderType.PerformLayout()
        Me.pnlReporate.ResumeLayout(False)
        Me.pnlReporate.PerformLayout()
        Me.pnlAmount.ResumeLayout(False)
        Me.pnlAmount.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ctlRepoContractSelector As ContractSelector.REPOContractSelector
    Friend WithEvents pnlAmount As GUI.cmpPanel
    Friend WithEvents txtAmount As GUI.cmpTextbox
    Friend WithEvents lblAmount As GUI.cmpLabel
    Friend WithEvents pnlReporate As GUI.cmpPanel
    Friend WithEvents txtReporate As GUI.cmpTextbox
    Friend WithEvents lblReporate As GUI.cmpLabel
    Friend WithEvents pnlOrderType As GUI.cmpPanel
    Friend WithEvents cboOrderType As GUI.cmpCombobox
    Friend WithEvents lblOrderType As GUI.cmpLabel
    Friend WithEvents pnlRetentionType As GUI.cmpPanel
    Friend WithEvents cboRetentionType As GUI.cmpCombobox
    Friend WithEvents lblRetentionType As GUI.cmpLabel
    Friend WithEvents pnlClientType As GUI.cmpPanel
    Friend WithEvents cboClientType As GUI.cmpCombobox
    Friend WithEvents lblClientType As GUI.cmpLabel
    Friend WithEvents pnlUcc As GUI.cmpPanel
    Friend WithEvents pnlCustodain As GUI.cmpPanel
    Friend WithEvents txtCustodainId As GUI.cmpTextbox
    Friend WithEvents lblCustodainId As GUI.cmpLabel
    Friend WithEvents pnlUp As GUI.cmpPanel
    Friend WithEvents pnlContract As GUI.cmpPanel
    Friend WithEvents pnlCommand As GUI.cmpPanel
    Friend WithEvents pnlRollOver As GUI.cmpPanel
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnSaveOrder As System.Windows.Forms.Button
    Friend WithEvents chkRollOver As GUI.cmpCheckbox
    Friend WithEvents pnlExchange As GUI.cmpPanel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblAcc As GUI.cmpLabel
End Class
