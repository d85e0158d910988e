<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMFSIP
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.txtManDateID = New GUI.cmpTextbox(Me.components)
        Me.cmbSIPtype = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.txtbrokerage = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.cmbamc = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.cmbSchemeName = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel6 = New GUI.cmpLabel(Me.components)
        Me.txtRTACode = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel7 = New GUI.cmpLabel(Me.components)
        Me.txtIsinNo = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel8 = New GUI.cmpLabel(Me.components)
        Me.cmbTransactionMode = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel10 = New GUI.cmpLabel(Me.components)
        Me.txtFolioNo = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel9 = New GUI.cmpLabel(Me.components)
        Me.cmbfreqtype = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel11 = New GUI.cmpLabel(Me.components)
        Me.txtinstallmentAmount = New System.Windows.Forms.NumericUpDown()
        Me.lblAmountRange = New GUI.cmpLabel(Me.components)
        Me.lblmultiplier = New GUI.cmpLabel(Me.components)
        Me.CmpLabel12 = New GUI.cmpLabel(Me.components)
        Me.cmbfreqallowed = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel13 = New GUI.cmpLabel(Me.components)
        Me.lblDaysAllowed = New GUI.cmpLabel(Me.components)
        Me.chkFirstOrderToday = New System.Windows.Forms.CheckBox()
        Me.CmpLabel14 = New GUI.cmpLabel(Me.components)
        Me.dtpicStartDate = New System.Windows.Forms.DateTimePicker()
        Me.CmpLabel17 = New GUI.cmpLabel(Me.components)
        Me.txtClientCode = New GUI.cmpTextbox(Me.components)
        Me.txtSubBrokerCode = New GUI.cmpTextbox(Me.components)
        Me.Label1 = New GUI.cmpLabel(Me.components)
        Me.Label2 = New GUI.cmpLabel(Me.components)
        Me.txtRemarks = New GUI.cmpTextbox(Me.components)
        Me.Label5 = New GUI.cmpLabel(Me.components)
        Me.cmbEuinDecl = New GUI.cmpCombobox(Me.components)
        Me.cmbDPC = New GUI.cmpCombobox(Me.components)
        Me.btnSubmit = New GUI.cmpButton(Me.components)
        Me.txtEUIN = New GUI.cmpTextbox(Me.components)
        Me.Label3 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel16 = New GUI.cmpLabel(Me.components)
        Me.txtNumberOfInstallments = New System.Windows.Forms.NumericUpDown()
        Me.lblminNoOfInstallments = New GUI.cmpLabel(Me.components)
        Me.lblMaxNoOfInstallments = New GUI.cmpLabel(Me.components)
        Me.cmbSchemeCode = New GUI.cmpCombobox(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.txtinstallmentAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumberOfInstallments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel3, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtManDateID, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbSIPtype, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbrokerage, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel4, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbamc, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel5, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbSchemeName, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel6, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtRTACode, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel7, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtIsinNo, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel8, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTransactionMode, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel10, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtFolioNo, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel9, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbfreqtype, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel11, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtinstallmentAmount, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAmountRange, 4, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblmultiplier, 5, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel12, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbfreqallowed, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel13, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDaysAllowed, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.chkFirstOrderToday, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel14, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.dtpicStartDate, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel17, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.txtClientCode, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSubBrokerCode, 3, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 2, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.txtRemarks, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 2, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbEuinDecl, 3, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDPC, 3, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSubmit, 5, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.txtEUIN, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel16, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNumberOfInstallments, 3, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblminNoOfInstallments, 4, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblMaxNoOfInstallments, 5, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbSchemeCode, 5, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 12
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(937, 349)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(3, 327)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.SkipBackColorOverride = False
        Me.Label4.SkipFontOverride = False
        Me.Label4.SkipForeColorOverride = False
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Remarks"
        '
        'CmpLabel3
        '
        Me.CmpLabel3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(627, 8)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(69, 13)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 4
        Me.CmpLabel3.Text = "ManDate ID*"
        '
        'txtManDateID
        '
        Me.txtManDateID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtManDateID.BackColor = System.Drawing.Color.White
        Me.txtManDateID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtManDateID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtManDateID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtManDateID.Location = New System.Drawing.Point(783, 4)
        Me.txtManDateID.Name = "txtManDateID"
        Me.txtManDateID.Size = New System.Drawing.Size(150, 20)
        Me.txtManDateID.TabIndex = 5
        '
        'cmbSIPtype
        '
        Me.cmbSIPtype.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbSIPtype.BackColor = System.Drawing.Color.White
        Me.cmbSIPtype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSIPtype.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSIPtype.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbSIPtype.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSIPtype.FormattingEnabled = True
        Me.cmbSIPtype.IS_ReadOnly = False
        Me.cmbSIPtype.Location = New System.Drawing.Point(159, 4)
        Me.cmbSIPtype.Name = "cmbSIPtype"
        Me.cmbSIPtype.Size = New System.Drawing.Size(143, 21)
        Me.cmbSIPtype.TabIndex = 1
        '
        'CmpLabel1
        '
        Me.CmpLabel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(3, 8)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(84, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 0
        Me.CmpLabel1.Text = "Select SIP Type"
        '
        'CmpLabel2
        '
        Me.CmpLabel2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(315, 8)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(60, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 2
        Me.CmpLabel2.Text = "Brokerage*"
        '
        'txtbrokerage
        '
        Me.txtbrokerage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtbrokerage.BackColor = System.Drawing.Color.White
        Me.txtbrokerage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtbrokerage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtbrokerage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtbrokerage.Location = New System.Drawing.Point(471, 4)
        Me.txtbrokerage.Name = "txtbrokerage"
        Me.txtbrokerage.Size = New System.Drawing.Size(146, 20)
        Me.txtbrokerage.TabIndex = 3
        '
        'CmpLabel4
        '
        Me.CmpLabel4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel4.Location = New System.Drawing.Point(3, 37)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(34, 13)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = False
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 6
        Me.CmpLabel4.Text = "AMC*"
        '
        'cmbamc
        '
        Me.cmbamc.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbamc.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbamc.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cmbamc.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbamc, 3)
        Me.cmbamc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbamc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbamc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbamc.FormattingEnabled = True
        Me.cmbamc.IS_ReadOnly = False
        Me.cmbamc.Location = New System.Drawing.Point(159, 33)
        Me.cmbamc.Name = "cmbamc"
        Me.cmbamc.Size = New System.Drawing.Size(456, 21)
        Me.cmbamc.TabIndex = 7
        '
        'CmpLabel5
        '
        Me.CmpLabel5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel5.AutoSize = True
        Me.CmpLabel5.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel5.Location = New System.Drawing.Point(3, 66)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(81, 13)
        Me.CmpLabel5.SkipBackColorOverride = False
        Me.CmpLabel5.SkipFontOverride = False
        Me.CmpLabel5.SkipForeColorOverride = False
        Me.CmpLabel5.TabIndex = 8
        Me.CmpLabel5.Text = "Scheme Name*"
        '
        'cmbSchemeName
        '
        Me.cmbSchemeName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbSchemeName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbSchemeName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cmbSchemeName.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbSchemeName, 4)
        Me.cmbSchemeName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSchemeName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbSchemeName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSchemeName.FormattingEnabled = True
        Me.cmbSchemeName.IS_ReadOnly = False
        Me.cmbSchemeName.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "SIP", "X-SIP"})
        Me.cmbSchemeName.Location = New System.Drawing.Point(159, 62)
        Me.cmbSchemeName.Name = "cmbSchemeName"
        Me.cmbSchemeName.Size = New System.Drawing.Size(611, 21)
        Me.cmbSchemeName.TabIndex = 9
        '
        'CmpLabel6
        '
        Me.CmpLabel6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel6.AutoSize = True
        Me.CmpLabel6.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel6.Location = New System.Drawing.Point(3, 95)
        Me.CmpLabel6.Name = "CmpLabel6"
        Me.CmpLabel6.Size = New System.Drawing.Size(57, 13)
        Me.CmpLabel6.SkipBackColorOverride = False
        Me.CmpLabel6.SkipFontOverride = False
        Me.CmpLabel6.SkipForeColorOverride = False
        Me.CmpLabel6.TabIndex = 11
        Me.CmpLabel6.Text = "RTA Code"
        '
        'txtRTACode
        '
        Me.txtRTACode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtRTACode.BackColor = System.Drawing.Color.White
        Me.txtRTACode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRTACode.Enabled = False
        Me.txtRTACode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRTACode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRTACode.Location = New System.Drawing.Point(159, 91)
        Me.txtRTACode.Name = "txtRTACode"
        Me.txtRTACode.Size = New System.Drawing.Size(146, 20)
        Me.txtRTACode.TabIndex = 12
        '
        'CmpLabel7
        '
        Me.CmpLabel7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel7.AutoSize = True
        Me.CmpLabel7.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel7.Location = New System.Drawing.Point(315, 95)
        Me.CmpLabel7.Name = "CmpLabel7"
        Me.CmpLabel7.Size = New System.Drawing.Size(45, 13)
        Me.CmpLabel7.SkipBackColorOverride = False
        Me.CmpLabel7.SkipFontOverride = False
        Me.CmpLabel7.SkipForeColorOverride = False
        Me.CmpLabel7.TabIndex = 13
        Me.CmpLabel7.Text = "ISIN No"
        '
        'txtIsinNo
        '
        Me.txtIsinNo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtIsinNo.BackColor = System.Drawing.Color.White
        Me.txtIsinNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIsinNo.Enabled = False
        Me.txtIsinNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIsinNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtIsinNo.Location = New System.Drawing.Point(471, 91)
        Me.txtIsinNo.Name = "txtIsinNo"
        Me.txtIsinNo.Size = New System.Drawing.Size(146, 20)
        Me.txtIsinNo.TabIndex = 14
        '
        'CmpLabel8
        '
        Me.CmpLabel8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel8.AutoSize = True
        Me.CmpLabel8.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel8.Location = New System.Drawing.Point(3, 124)
        Me.CmpLabel8.Name = "CmpLabel8"
        Me.CmpLabel8.Size = New System.Drawing.Size(93, 13)
        Me.CmpLabel8.SkipBackColorOverride = False
        Me.CmpLabel8.SkipFontOverride = False
        Me.CmpLabel8.SkipForeColorOverride = False
        Me.CmpLabel8.TabIndex = 15
        Me.CmpLabel8.Text = "Transaction Mode"
        '
        'cmbTransactionMode
        '
        Me.cmbTransactionMode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbTransactionMode.BackColor = System.Drawing.Color.White
        Me.cmbTransactionMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTransactionMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTransactionMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbTransactionMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbTransactionMode.FormattingEnabled = True
        Me.cmbTransactionMode.IS_ReadOnly = False
        Me.cmbTransactionMode.Location = New System.Drawing.Point(159, 120)
        Me.cmbTransactionMode.Name = "cmbTransactionMode"
        Me.cmbTransactionMode.Size = New System.Drawing.Size(143, 21)
        Me.cmbTransactionMode.TabIndex = 16
        '
        'CmpLabel10
        '
        Me.CmpLabel10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel10.AutoSize = True
        Me.CmpLabel10.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel10.Location = New System.Drawing.Point(315, 124)
        Me.CmpLabel10.Name = "CmpLabel10"
        Me.CmpLabel10.Size = New System.Drawing.Size(50, 13)
        Me.CmpLabel10.SkipBackColorOverride = False
        Me.CmpLabel10.SkipFontOverride = False
        Me.CmpLabel10.SkipForeColorOverride = False
        Me.CmpLabel10.TabIndex = 17
        Me.CmpLabel10.Text = "Folio No*"
        '
        'txtFolioNo
        '
        Me.txtFolioNo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtFolioNo.BackColor = System.Drawing.Color.White
        Me.txtFolioNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFolioNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtFolioNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFolioNo.Location = New System.Drawing.Point(471, 120)
        Me.txtFolioNo.Name = "txtFolioNo"
        Me.txtFolioNo.Size = New System.Drawing.Size(146, 20)
        Me.txtFolioNo.TabIndex = 18
        '
        'CmpLabel9
        '
        Me.CmpLabel9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel9.AutoSize = True
        Me.CmpLabel9.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel9.Location = New System.Drawing.Point(3, 153)
        Me.CmpLabel9.Name = "CmpLabel9"
        Me.CmpLabel9.Size = New System.Drawing.Size(84, 13)
        Me.CmpLabel9.SkipBackColorOverride = False
        Me.CmpLabel9.SkipFontOverride = False
        Me.CmpLabel9.SkipForeColorOverride = False
        Me.CmpLabel9.TabIndex = 19
        Me.CmpLabel9.Text = "Frequency Type"
        '
        'cmbfreqtype
        '
        Me.cmbfreqtype.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbfreqtype.BackColor = System.Drawing.Color.White
        Me.cmbfreqtype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbfreqtype.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbfreqtype.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbfreqtype.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbfreqtype.FormattingEnabled = True
        Me.cmbfreqtype.IS_ReadOnly = False
        Me.cmbfreqtype.Location = New System.Drawing.Point(159, 149)
        Me.cmbfreqtype.Name = "cmbfreqtype"
        Me.cmbfreqtype.Size = New System.Drawing.Size(143, 21)
        Me.cmbfreqtype.TabIndex = 20
        '
        'CmpLabel11
        '
        Me.CmpLabel11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel11.AutoSize = True
        Me.CmpLabel11.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel11.Location = New System.Drawing.Point(315, 153)
        Me.CmpLabel11.Name = "CmpLabel11"
        Me.CmpLabel11.Size = New System.Drawing.Size(96, 13)
        Me.CmpLabel11.SkipBackColorOverride = False
        Me.CmpLabel11.SkipFontOverride = False
        Me.CmpLabel11.SkipForeColorOverride = False
        Me.CmpLabel11.TabIndex = 21
        Me.CmpLabel11.Text = "Installment Amount"
        '
        'txtinstallmentAmount
        '
        Me.txtinstallmentAmount.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtinstallmentAmount.BackColor = System.Drawing.Color.White
        Me.txtinstallmentAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtinstallmentAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtinstallmentAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtinstallmentAmount.Location = New System.Drawing.Point(471, 149)
        Me.txtinstallmentAmount.Name = "txtinstallmentAmount"
        Me.txtinstallmentAmount.Size = New System.Drawing.Size(146, 20)
        Me.txtinstallmentAmount.TabIndex = 22
        '
        'lblAmountRange
        '
        Me.lblAmountRange.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAmountRange.AutoSize = True
        Me.lblAmountRange.BackColor = System.Drawing.SystemColors.Control
        Me.lblAmountRange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAmountRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAmountRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAmountRange.Location = New System.Drawing.Point(627, 153)
        Me.lblAmountRange.Name = "lblAmountRange"
        Me.lblAmountRange.Size = New System.Drawing.Size(63, 13)
        Me.lblAmountRange.SkipBackColorOverride = False
        Me.lblAmountRange.SkipFontOverride = False
        Me.lblAmountRange.SkipForeColorOverride = False
        Me.lblAmountRange.TabIndex = 23
        Me.lblAmountRange.Text = "Min 000000"
        '
        'lblmultiplier
        '
        Me.lblmultiplier.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblmultiplier.AutoSize = True
        Me.lblmultiplier.BackColor = System.Drawing.SystemColors.Control
        Me.lblmultiplier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblmultiplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblmultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblmultiplier.Location = New System.Drawing.Point(783, 153)
        Me.lblmultiplier.Name = "lblmultiplier"
        Me.lblmultiplier.Size = New System.Drawing.Size(66, 13)
        Me.lblmultiplier.SkipBackColorOverride = False
        Me.lblmultiplier.SkipFontOverride = False
        Me.lblmultiplier.SkipForeColorOverride = False
        Me.lblmultiplier.TabIndex = 24
        Me.lblmultiplier.Text = "Max 000000"
        '
        'CmpLabel12
        '
        Me.CmpLabel12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel12.AutoSize = True
        Me.CmpLabel12.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel12.Location = New System.Drawing.Point(3, 182)
        Me.CmpLabel12.Name = "CmpLabel12"
        Me.CmpLabel12.Size = New System.Drawing.Size(97, 13)
        Me.CmpLabel12.SkipBackColorOverride = False
        Me.CmpLabel12.SkipFontOverride = False
        Me.CmpLabel12.SkipForeColorOverride = False
        Me.CmpLabel12.TabIndex = 25
        Me.CmpLabel12.Text = "Frequency Allowed"
        '
        'cmbfreqallowed
        '
        Me.cmbfreqallowed.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbfreqallowed.BackColor = System.Drawing.Color.White
        Me.cmbfreqallowed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbfreqallowed.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbfreqallowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbfreqallowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbfreqallowed.FormattingEnabled = True
        Me.cmbfreqallowed.IS_ReadOnly = False
        Me.cmbfreqallowed.Location = New System.Drawing.Point(159, 178)
        Me.cmbfreqallowed.Name = "cmbfreqallowed"
        Me.cmbfreqallowed.Size = New System.Drawing.Size(143, 21)
        Me.cmbfreqallowed.TabIndex = 26
        '
        'CmpLabel13
        '
        Me.CmpLabel13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel13.AutoSize = True
        Me.CmpLabel13.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel13.Location = New System.Drawing.Point(315, 182)
        Me.CmpLabel13.Name = "CmpLabel13"
        Me.CmpLabel13.Size = New System.Drawing.Size(122, 13)
        Me.CmpLabel13.SkipBackColorOverride = False
        Me.CmpLabel13.SkipFontOverride = False
        Me.CmpLabel13.SkipForeColorOverride = False
        Me.CmpLabel13.TabIndex = 27
        Me.CmpLabel13.Text = "SIP Date/ Days Allowed"
        '
        'lblDaysAllowed
        '
        Me.lblDaysAllowed.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDaysAllowed.AutoSize = True
        Me.lblDaysAllowed.BackColor = System.Drawing.SystemColors.Control
        Me.lblDaysAllowed.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDaysAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDaysAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDaysAllowed.Location = New System.Drawing.Point(471, 182)
        Me.lblDaysAllowed.Name = "lblDaysAllowed"
        Me.lblDaysAllowed.Size = New System.Drawing.Size(52, 13)
        Me.lblDaysAllowed.SkipBackColorOverride = False
        Me.lblDaysAllowed.SkipFontOverride = False
        Me.lblDaysAllowed.SkipForeColorOverride = False
        Me.lblDaysAllowed.TabIndex = 28
        Me.lblDaysAllowed.Text = "1,3,15,30"
        '
        'chkFirstOrderToday
        '
        Me.chkFirstOrderToday.AutoSize = True
        Me.chkFirstOrderToday.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkFirstOrderToday, 2)
        Me.chkFirstOrderToday.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkFirstOrderToday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFirstOrderToday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFirstOrderToday.Location = New System.Drawing.Point(3, 206)
        Me.chkFirstOrderToday.Name = "chkFirstOrderToday"
        Me.chkFirstOrderToday.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkFirstOrderToday.Size = New System.Drawing.Size(154, 23)
        Me.chkFirstOrderToday.TabIndex = 29
        Me.chkFirstOrderToday.Text = "Generate First Order Today"
        Me.chkFirstOrderToday.UseVisualStyleBackColor = False
        '
        'CmpLabel14
        '
        Me.CmpLabel14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel14.AutoSize = True
        Me.CmpLabel14.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel14.Location = New System.Drawing.Point(3, 240)
        Me.CmpLabel14.Name = "CmpLabel14"
        Me.CmpLabel14.Size = New System.Drawing.Size(55, 13)
        Me.CmpLabel14.SkipBackColorOverride = False
        Me.CmpLabel14.SkipFontOverride = False
        Me.CmpLabel14.SkipForeColorOverride = False
        Me.CmpLabel14.TabIndex = 30
        Me.CmpLabel14.Text = "Start Date"
        '
        'dtpicStartDate
        '
        Me.dtpicStartDate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.dtpicStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpicStartDate.Location = New System.Drawing.Point(159, 236)
        Me.dtpicStartDate.Name = "dtpicStartDate"
        Me.dtpicStartDate.Size = New System.Drawing.Size(146, 20)
        Me.dtpicStartDate.TabIndex = 31
        '
        'CmpLabel17
        '
        Me.CmpLabel17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel17.AutoSize = True
        Me.CmpLabel17.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel17.Location = New System.Drawing.Point(3, 269)
        Me.CmpLabel17.Name = "CmpLabel17"
        Me.CmpLabel17.Size = New System.Drawing.Size(61, 13)
        Me.CmpLabel17.SkipBackColorOverride = False
        Me.CmpLabel17.SkipFontOverride = False
        Me.CmpLabel17.SkipForeColorOverride = False
        Me.CmpLabel17.TabIndex = 36
        Me.CmpLabel17.Text = "Client Code"
        '
        'txtClientCode
        '
        Me.txtClientCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtClientCode.BackColor = System.Drawing.Color.White
        Me.txtClientCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClientCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtClientCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClientCode.Location = New System.Drawing.Point(159, 265)
        Me.txtClientCode.Name = "txtClientCode"
        Me.txtClientCode.Size = New System.Drawing.Size(146, 20)
        Me.txtClientCode.TabIndex = 37
        '
        'txtSubBrokerCode
        '
        Me.txtSubBrokerCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSubBrokerCode.BackColor = System.Drawing.Color.White
        Me.txtSubBrokerCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSubBrokerCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSubBrokerCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSubBrokerCode.Location = New System.Drawing.Point(471, 265)
        Me.txtSubBrokerCode.Name = "txtSubBrokerCode"
        Me.txtSubBrokerCode.Size = New System.Drawing.Size(146, 20)
        Me.txtSubBrokerCode.TabIndex = 39
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(315, 269)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.SkipBackColorOverride = False
        Me.Label1.SkipFontOverride = False
        Me.Label1.SkipForeColorOverride = False
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "SubBroker Code"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(315, 298)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.SkipBackColorOverride = False
        Me.Label2.SkipFontOverride = False
        Me.Label2.SkipForeColorOverride = False
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "EUIN Decl"
        '
        'txtRemarks
        '
        Me.txtRemarks.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtRemarks.BackColor = System.Drawing.Color.White
        Me.txtRemarks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRemarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRemarks.Location = New System.Drawing.Point(159, 324)
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(146, 20)
        Me.txtRemarks.TabIndex = 45
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(315, 327)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.SkipBackColorOverride = False
        Me.Label5.SkipFontOverride = False
        Me.Label5.SkipForeColorOverride = False
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "DPC"
        '
        'cmbEuinDecl
        '
        Me.cmbEuinDecl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbEuinDecl.BackColor = System.Drawing.Color.White
        Me.cmbEuinDecl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEuinDecl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbEuinDecl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbEuinDecl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbEuinDecl.FormattingEnabled = True
        Me.cmbEuinDecl.IS_ReadOnly = False
        Me.cmbEuinDecl.Items.AddRange(New Object() {"Y", "N"})
        Me.cmbEuinDecl.Location = New System.Drawing.Point(471, 294)
        Me.cmbEuinDecl.Name = "cmbEuinDecl"
        Me.cmbEuinDecl.Size = New System.Drawing.Size(40, 21)
        Me.cmbEuinDecl.TabIndex = 43
        '
        'cmbDPC
        '
        Me.cmbDPC.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbDPC.BackColor = System.Drawing.Color.White
        Me.cmbDPC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDPC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbDPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbDPC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbDPC.FormattingEnabled = True
        Me.cmbDPC.IS_ReadOnly = False
        Me.cmbDPC.Items.AddRange(New Object() {"Y", "N"})
        Me.cmbDPC.Location = New System.Drawing.Point(471, 323)
        Me.cmbDPC.Name = "cmbDPC"
        Me.cmbDPC.Size = New System.Drawing.Size(40, 21)
        Me.cmbDPC.TabIndex = 47
        '
        'btnSubmit
        '
        Me.btnSubmit.ChangeBackGroundImageAtRunTime = False
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSubmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSubmit.Location = New System.Drawing.Point(783, 322)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.OverrideForeColor = False
        Me.btnSubmit.Size = New System.Drawing.Size(77, 23)
        Me.btnSubmit.TabIndex = 48
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'txtEUIN
        '
        Me.txtEUIN.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtEUIN.BackColor = System.Drawing.Color.White
        Me.txtEUIN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEUIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtEUIN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEUIN.Location = New System.Drawing.Point(159, 294)
        Me.txtEUIN.Name = "txtEUIN"
        Me.txtEUIN.Size = New System.Drawing.Size(146, 20)
        Me.txtEUIN.TabIndex = 41
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(3, 298)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 13)
        Me.Label3.SkipBackColorOverride = False
        Me.Label3.SkipFontOverride = False
        Me.Label3.SkipForeColorOverride = False
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "EUIN"
        '
        'CmpLabel16
        '
        Me.CmpLabel16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel16.AutoSize = True
        Me.CmpLabel16.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel16.Location = New System.Drawing.Point(315, 240)
        Me.CmpLabel16.Name = "CmpLabel16"
        Me.CmpLabel16.Size = New System.Drawing.Size(116, 13)
        Me.CmpLabel16.SkipBackColorOverride = False
        Me.CmpLabel16.SkipFontOverride = False
        Me.CmpLabel16.SkipForeColorOverride = False
        Me.CmpLabel16.TabIndex = 32
        Me.CmpLabel16.Text = "Number Of Installments"
        '
        'txtNumberOfInstallments
        '
        Me.txtNumberOfInstallments.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtNumberOfInstallments.BackColor = System.Drawing.Color.White
        Me.txtNumberOfInstallments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNumberOfInstallments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNumberOfInstallments.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNumberOfInstallments.Location = New System.Drawing.Point(471, 236)
        Me.txtNumberOfInstallments.Name = "txtNumberOfInstallments"
        Me.txtNumberOfInstallments.Size = New System.Drawing.Size(146, 20)
        Me.txtNumberOfInstallments.TabIndex = 33
        '
        'lblminNoOfInstallments
        '
        Me.lblminNoOfInstallments.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblminNoOfInstallments.AutoSize = True
        Me.lblminNoOfInstallments.BackColor = System.Drawing.SystemColors.Control
        Me.lblminNoOfInstallments.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblminNoOfInstallments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblminNoOfInstallments.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblminNoOfInstallments.Location = New System.Drawing.Point(627, 240)
        Me.lblminNoOfInstallments.Name = "lblminNoOfInstallments"
        Me.lblminNoOfInstallments.Size = New System.Drawing.Size(63, 13)
        Me.lblminNoOfInstallments.SkipBackColorOverride = False
        Me.lblminNoOfInstallments.SkipFontOverride = False
        Me.lblminNoOfInstallments.SkipForeColorOverride = False
        Me.lblminNoOfInstallments.TabIndex = 34
        Me.lblminNoOfInstallments.Text = "Min 000000"
        '
        'lblMaxNoOfInstallments
        '
        Me.lblMaxNoOfInstallments.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMaxNoOfInstallments.AutoSize = True
        Me.lblMaxNoOfInstallments.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxNoOfInstallments.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMaxNoOfInstallments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMaxNoOfInstallments.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxNoOfInstallments.Location = New System.Drawing.Point(783, 240)
        Me.lblMaxNoOfInstallments.Name = "lblMaxNoOfInstallments"
        Me.lblMaxNoOfInstallments.Size = New System.Drawing.Size(66, 13)
        Me.lblMaxNoOfInstallments.SkipBackColorOverride = False
        Me.lblMaxNoOfInstallments.SkipFontOverride = False
        Me.lblMaxNoOfInstallments.SkipForeColorOverride = False
        Me.lblMaxNoOfInstallments.TabIndex = 35
        Me.lblMaxNoOfInstallments.Text = "Max 000000"
        '
        'cmbSchemeCode
        '
        Me.cmbSchemeCode.BackColor = System.Drawing.Color.White
        Me.cmbSchemeCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSchemeCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSchemeCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbSchemeCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSchemeCode.FormattingEnabled = True
        Me.cmbSchemeCode.IS_ReadOnly = False
        Me.cmbSchemeCode.Items.AddRange(New Object() {"", ""})
        Me.cmbSchemeCode.Location = New System.Drawing.Point(783, 61)
        Me.cmbSchemeCode.Name = "cmbSchemeCode"
        Me.cmbSchemeCode.Size = New System.Drawing.Size(150, 21)
        Me.cmbSchemeCode.TabIndex = 10
        '
        'frmMFSIP
        '
        Me.AcceptButton = Me.btnSubmit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(937, 371)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MyText = "SIP Registration"
        Me.Name = "frmMFSIP"
        Me.Text = "SIP Registration"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.txtinstallmentAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumberOfInstallments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents txtManDateID As GUI.cmpTextbox
    Friend WithEvents cmbSIPtype As GUI.cmpCombobox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents txtbrokerage As GUI.cmpTextbox
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents cmbamc As GUI.cmpCombobox
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents cmbSchemeName As GUI.cmpCombobox
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents txtRTACode As GUI.cmpTextbox
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents txtIsinNo As GUI.cmpTextbox
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    Friend WithEvents cmbTransactionMode As GUI.cmpCombobox
    Friend WithEvents CmpLabel10 As GUI.cmpLabel
    Friend WithEvents txtFolioNo As GUI.cmpTextbox
    Friend WithEvents CmpLabel9 As GUI.cmpLabel
    Friend WithEvents cmbfreqtype As GUI.cmpCombobox
    Friend WithEvents CmpLabel11 As GUI.cmpLabel
    Friend WithEvents txtinstallmentAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAmountRange As GUI.cmpLabel
    Friend WithEvents lblmultiplier As GUI.cmpLabel
    Friend WithEvents CmpLabel12 As GUI.cmpLabel
    Friend WithEvents cmbfreqallowed As GUI.cmpCombobox
    Friend WithEvents CmpLabel13 As GUI.cmpLabel
    Friend WithEvents lblDaysAllowed As GUI.cmpLabel
    Friend WithEvents chkFirstOrderToday As System.Windows.Forms.CheckBox
    Friend WithEvents CmpLabel14 As GUI.cmpLabel
    Friend WithEvents dtpicStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents CmpLabel16 As GUI.cmpLabel
    Friend WithEvents txtNumberOfInstallments As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblminNoOfInstallments As GUI.cmpLabel
    Friend WithEvents lblMaxNoOfInstallments As GUI.cmpLabel
    Friend WithEvents CmpLabel17 As GUI.cmpLabel
    Friend WithEvents txtClientCode As GUI.cmpTextbox
    Friend WithEvents Label4 As GUI.cmpLabel
    Friend WithEvents txtEUIN As GUI.cmpTextbox
    Friend WithEvents Label3 As GUI.cmpLabel
    Friend WithEvents txtSubBrokerCode As GUI.cmpTextbox
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents Label2 As GUI.cmpLabel
    Friend WithEvents txtRemarks As GUI.cmpTextbox
    Friend WithEvents Label5 As GUI.cmpLabel
    Friend WithEvents cmbEuinDecl As GUI.cmpCombobox
    Friend WithEvents cmbDPC As GUI.cmpCombobox
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents cmbSchemeCode As GUI.cmpCombobox

End Class
