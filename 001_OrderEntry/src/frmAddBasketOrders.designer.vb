<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddBasketOrders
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
        Me.tbplMain = New System.Windows.Forms.TableLayoutPanel()
        Me.lsvTrades = New InheritedList.InheritedVirtualListfast()
        Me.lsvDefault = New InheritedList.InheritedVirtualListfast()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboBaskets = New System.Windows.Forms.ComboBox()
        Me.Label1 = New GUI.cmpLabel(Me.components)
        Me.lblAmount = New GUI.cmpLabel(Me.components)
        Me.nudAmount = New System.Windows.Forms.NumericUpDown()
        Me.btnGO = New System.Windows.Forms.Button()
        Me.lblActualAmount = New GUI.cmpLabel(Me.components)
        Me.lblActualAmountValue = New GUI.cmpLabel(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkIntraDel = New GUI.cmpCheckbox(Me.components)
        Me.btnPlaceOrder = New System.Windows.Forms.Button()
        Me.ctlbackofficeid = New LoginBackOfficeIdControl.BackOffice()
        Me.pnlTextBox = New GUI.cmpPanel(Me.components)
        Me.lblClientID = New GUI.cmpLabel(Me.components)
        Me.chkProClient = New GUI.cmpCheckbox(Me.components)
        Me.cboClientType = New GUI.cmpCombobox(Me.components)
        Me.lblClientType = New GUI.cmpLabel(Me.components)
        Me.cboBuySell = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.tbplTradeSummary = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSummary = New GUI.cmpLabel(Me.components)
        Me.btnResidualBasket = New System.Windows.Forms.Button()
        Me.btnSquareOff = New System.Windows.Forms.Button()
        Me.btnGetSummary = New System.Windows.Forms.Button()
        Me.tbplMain.SuspendLayout()
        CType(Me.lsvTrades, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lsvDefault, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.ctlbackofficeid.SuspendLayout()
        Me.tbplTradeSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbplMain
        '
        Me.tbplMain.ColumnCount = 1
        Me.tbplMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbplMain.Controls.Add(Me.lsvTrades, 0, 4)
        Me.tbplMain.Controls.Add(Me.lsvDefault, 0, 1)
        Me.tbplMain.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.tbplMain.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.tbplMain.Controls.Add(Me.tbplTradeSummary, 0, 3)
        Me.tbplMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbplMain.Location = New System.Drawing.Point(0, 0)
        Me.tbplMain.Name = "tbplMain"
        Me.tbplMain.Padding = New System.Windows.Forms.Padding(3)
        Me.tbplMain.RowCount = 5
        Me.tbplMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tbplMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tbplMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbplMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbplMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tbplMain.Size = New System.Drawing.Size(890, 491)
        Me.tbplMain.TabIndex = 0
        '
        'lsvTrades
        '
        Me.lsvTrades.AllowColumnReorder = True
        Me.lsvTrades.AllowTextFileSaveOption = False
        Me.lsvTrades.AutoAdjustSize = False
        Me.lsvTrades.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lsvTrades.CheckBoxes = False
        Me.lsvTrades.ColumnsChanged = True
        Me.lsvTrades.ControlIndex = CType(1, Short)
        Me.lsvTrades.DisableRightClick = False
        Me.lsvTrades.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvTrades.FetchNSaveToZALRORO = False
        Me.lsvTrades.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lsvTrades.ForeColor = System.Drawing.Color.White
        Me.lsvTrades.FullRowSelect = True
        Me.lsvTrades.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvTrades.HideSelection = False
        Me.lsvTrades.IsCollapsed = False
        Me.lsvTrades.IsSkipOverrideBackColor = False
        Me.lsvTrades.IsSkipOverrideFont = False
        Me.lsvTrades.IsSkipOverrideForeColor = False
        Me.lsvTrades.IsTotalIncluded = False
        Me.lsvTrades.Location = New System.Drawing.Point(6, 296)
        Me.lsvTrades.MaxID = CType(0, Long)
        Me.lsvTrades.MaxIdColumnIndex = 0
        Me.lsvTrades.MaxIdColumnName = Nothing
        Me.lsvTrades.MultiSelect = False
        Me.lsvTrades.Name = "lsvTrades"
        Me.lsvTrades.OverriddeFont = Nothing
        Me.lsvTrades.RetainListViewEvenAfterClosingForm = False
        Me.lsvTrades.RowIndexOfTotals = -1
        Me.lsvTrades.SaveCheckBoxColumn = False
        Me.lsvTrades.ScreenId = Nothing
        Me.lsvTrades.ShowCommandMenuOnRightClick = True
        Me.lsvTrades.ShowContextMenu = True
        Me.lsvTrades.ShowGetColumnsWidth = False
        Me.lsvTrades.ShowGroups = False
        Me.lsvTrades.ShowImagesOnSubItems = True
        Me.lsvTrades.ShowListviewColorSetting = False
        Me.lsvTrades.ShowSaveSettings = True
        Me.lsvTrades.ShowSaveToTextFile = True
        Me.lsvTrades.ShowSelectColumns = True
        Me.lsvTrades.Size = New System.Drawing.Size(878, 189)
        Me.lsvTrades.stopFlicker = False
        Me.lsvTrades.TabIndex = 39
        Me.lsvTrades.Title = ""
        Me.lsvTrades.TotalIncluded = False
        Me.lsvTrades.UseCompatibleStateImageBehavior = False
        Me.lsvTrades.View = System.Windows.Forms.View.Details
        Me.lsvTrades.VirtualMode = True
        '
        'lsvDefault
        '
        Me.lsvDefault.AllowColumnReorder = True
        Me.lsvDefault.AllowTextFileSaveOption = False
        Me.lsvDefault.AutoAdjustSize = False
        Me.lsvDefault.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lsvDefault.CheckBoxes = False
        Me.lsvDefault.ColumnsChanged = True
        Me.lsvDefault.ControlIndex = CType(1, Short)
        Me.lsvDefault.DisableRightClick = False
        Me.lsvDefault.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvDefault.FetchNSaveToZALRORO = False
        Me.lsvDefault.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lsvDefault.ForeColor = System.Drawing.Color.White
        Me.lsvDefault.FullRowSelect = True
        Me.lsvDefault.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvDefault.HideSelection = False
        Me.lsvDefault.IsCollapsed = False
        Me.lsvDefault.IsSkipOverrideBackColor = False
        Me.lsvDefault.IsSkipOverrideFont = False
        Me.lsvDefault.IsSkipOverrideForeColor = False
        Me.lsvDefault.IsTotalIncluded = False
        Me.lsvDefault.Location = New System.Drawing.Point(6, 41)
        Me.lsvDefault.MaxID = CType(0, Long)
        Me.lsvDefault.MaxIdColumnIndex = 0
        Me.lsvDefault.MaxIdColumnName = Nothing
        Me.lsvDefault.MultiSelect = False
        Me.lsvDefault.Name = "lsvDefault"
        Me.lsvDefault.OverriddeFont = Nothing
        Me.lsvDefault.RetainListViewEvenAfterClosingForm = False
        Me.lsvDefault.RowIndexOfTotals = -1
        Me.lsvDefault.SaveCheckBoxColumn = False
        Me.lsvDefault.ScreenId = Nothing
        Me.lsvDefault.ShowCommandMenuOnRightClick = True
        Me.lsvDefault.ShowContextMenu = True
        Me.lsvDefault.ShowGetColumnsWidth = False
        Me.lsvDefault.ShowGroups = False
        Me.lsvDefault.ShowListviewColorSetting = False
        Me.lsvDefault.ShowSaveSettings = True
        Me.lsvDefault.ShowSaveToTextFile = True
        Me.lsvDefault.ShowSelectColumns = True
        Me.lsvDefault.Size = New System.Drawing.Size(878, 189)
        Me.lsvDefault.stopFlicker = False
        Me.lsvDefault.TabIndex = 38
        Me.lsvDefault.Title = ""
        Me.lsvDefault.TotalIncluded = False
        Me.lsvDefault.UseCompatibleStateImageBehavior = False
        Me.lsvDefault.View = System.Windows.Forms.View.Details
        Me.lsvDefault.VirtualMode = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 64.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 102.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 105.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 206.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cboBaskets, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAmount, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nudAmount, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGO, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblActualAmount, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblActualAmountValue, 6, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(740, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'cboBaskets
        '
        Me.cboBaskets.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboBaskets.FormattingEnabled = True
        Me.cboBaskets.Location = New System.Drawing.Point(294, 4)
        Me.cboBaskets.Name = "cboBaskets"
        Me.cboBaskets.Size = New System.Drawing.Size(74, 21)
        Me.cboBaskets.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(194, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Select Basket : "
        '
        'lblAmount
        '
        Me.lblAmount.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblAmount.AutoSize = True
        Me.lblAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(4, 8)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(57, 13)
        Me.lblAmount.TabIndex = 0
        Me.lblAmount.Text = "Amount : "
        '
        'nudAmount
        '
        Me.nudAmount.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudAmount.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudAmount.Location = New System.Drawing.Point(67, 4)
        Me.nudAmount.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudAmount.Name = "nudAmount"
        Me.nudAmount.Size = New System.Drawing.Size(119, 20)
        Me.nudAmount.TabIndex = 1
        Me.nudAmount.ThousandsSeparator = True
        '
        'btnGO
        '
        Me.btnGO.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnGO.Location = New System.Drawing.Point(374, 3)
        Me.btnGO.Name = "btnGO"
        Me.btnGO.Size = New System.Drawing.Size(52, 23)
        Me.btnGO.TabIndex = 4
        Me.btnGO.Text = "Go"
        Me.btnGO.UseVisualStyleBackColor = True
        '
        'lblActualAmount
        '
        Me.lblActualAmount.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblActualAmount.AutoSize = True
        Me.lblActualAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActualAmount.Location = New System.Drawing.Point(434, 8)
        Me.lblActualAmount.Name = "lblActualAmount"
        Me.lblActualAmount.Size = New System.Drawing.Size(97, 13)
        Me.lblActualAmount.TabIndex = 5
        Me.lblActualAmount.Text = "Actual Amount : "
        '
        'lblActualAmountValue
        '
        Me.lblActualAmountValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblActualAmountValue.AutoSize = True
        Me.lblActualAmountValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActualAmountValue.Location = New System.Drawing.Point(537, 8)
        Me.lblActualAmountValue.Name = "lblActualAmountValue"
        Me.lblActualAmountValue.Size = New System.Drawing.Size(32, 13)
        Me.lblActualAmountValue.TabIndex = 6
        Me.lblActualAmountValue.Text = "0.00"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 11
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.Controls.Add(Me.chkIntraDel, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnPlaceOrder, 9, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ctlbackofficeid, 7, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblClientID, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkProClient, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboClientType, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblClientType, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboBuySell, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CmpLabel1, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 234)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(882, 28)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'chkIntraDel
        '
        Me.chkIntraDel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkIntraDel.AutoSize = True
        Me.chkIntraDel.BackColor = System.Drawing.SystemColors.Control
        Me.chkIntraDel.Checked = True
        Me.chkIntraDel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIntraDel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.chkIntraDel.Location = New System.Drawing.Point(13, 5)
        Me.chkIntraDel.Name = "chkIntraDel"
        Me.chkIntraDel.Size = New System.Drawing.Size(64, 17)
        Me.chkIntraDel.SkipBackColorOverride = False
        Me.chkIntraDel.SkipFontOverride = True
        Me.chkIntraDel.SkipForeColorOverride = False
        Me.chkIntraDel.TabIndex = 8
        Me.chkIntraDel.Text = "Delivery"
        Me.chkIntraDel.UseVisualStyleBackColor = False
        '
        'btnPlaceOrder
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.btnPlaceOrder, 2)
        Me.btnPlaceOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPlaceOrder.Location = New System.Drawing.Point(721, 1)
        Me.btnPlaceOrder.Margin = New System.Windows.Forms.Padding(1)
        Me.btnPlaceOrder.Name = "btnPlaceOrder"
        Me.btnPlaceOrder.Size = New System.Drawing.Size(160, 26)
        Me.btnPlaceOrder.TabIndex = 7
        Me.btnPlaceOrder.Text = "Place Order"
        Me.btnPlaceOrder.UseVisualStyleBackColor = True
        '
        'ctlbackofficeid
        '
        Me.ctlbackofficeid.BackColor = System.Drawing.SystemColors.Control
        Me.ctlbackofficeid.CheckInstrumentFlag = False
        Me.TableLayoutPanel2.SetColumnSpan(Me.ctlbackofficeid, 2)
        Me.ctlbackofficeid.Controls.Add(Me.pnlTextBox)
        Me.ctlbackofficeid.CurrentDMA_Broker = Nothing
        Me.ctlbackofficeid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlbackofficeid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlbackofficeid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlbackofficeid.Location = New System.Drawing.Point(563, 3)
        Me.ctlbackofficeid.LoginDetails = Nothing
        Me.ctlbackofficeid.Name = "ctlbackofficeid"
        Me.ctlbackofficeid.SearchInstitutionalClientsOnly = False
        Me.ctlbackofficeid.ShowAccountPrefix = False
        Me.ctlbackofficeid.Size = New System.Drawing.Size(154, 22)
        Me.ctlbackofficeid.SkipOverride = False
        Me.ctlbackofficeid.TabIndex = 6
        Me.ctlbackofficeid.UserId = 0
        '
        'pnlTextBox
        '
        Me.pnlTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTextBox.Enabled = False
        Me.pnlTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTextBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTextBox.Location = New System.Drawing.Point(369, 3)
        Me.pnlTextBox.Name = "pnlTextBox"
        Me.pnlTextBox.Size = New System.Drawing.Size(85, 21)
        Me.pnlTextBox.SkipBackColorOverride = False
        Me.pnlTextBox.SkipForeColorOverride = False
        Me.pnlTextBox.TabIndex = 2
        '
        'lblClientID
        '
        Me.lblClientID.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblClientID.AutoSize = True
        Me.lblClientID.BackColor = System.Drawing.SystemColors.Control
        Me.lblClientID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientID.Location = New System.Drawing.Point(522, 7)
        Me.lblClientID.Name = "lblClientID"
        Me.lblClientID.Size = New System.Drawing.Size(35, 13)
        Me.lblClientID.SkipBackColorOverride = False
        Me.lblClientID.SkipFontOverride = True
        Me.lblClientID.SkipForeColorOverride = False
        Me.lblClientID.TabIndex = 5
        Me.lblClientID.Text = "Cli. ID"
        '
        'chkProClient
        '
        Me.chkProClient.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkProClient.AutoSize = True
        Me.chkProClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkProClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkProClient.Location = New System.Drawing.Point(435, 5)
        Me.chkProClient.Name = "chkProClient"
        Me.chkProClient.Size = New System.Drawing.Size(42, 17)
        Me.chkProClient.SkipBackColorOverride = False
        Me.chkProClient.SkipFontOverride = True
        Me.chkProClient.SkipForeColorOverride = False
        Me.chkProClient.TabIndex = 4
        Me.chkProClient.Text = "Pro"
        Me.chkProClient.UseVisualStyleBackColor = False
        '
        'cboClientType
        '
        Me.cboClientType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboClientType.BackColor = System.Drawing.Color.White
        Me.cboClientType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClientType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboClientType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboClientType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboClientType.IS_ReadOnly = False
        Me.cboClientType.Location = New System.Drawing.Point(323, 3)
        Me.cboClientType.Name = "cboClientType"
        Me.cboClientType.Size = New System.Drawing.Size(74, 21)
        Me.cboClientType.TabIndex = 3
        '
        'lblClientType
        '
        Me.lblClientType.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblClientType.AutoSize = True
        Me.lblClientType.BackColor = System.Drawing.SystemColors.Control
        Me.lblClientType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientType.Location = New System.Drawing.Point(257, 7)
        Me.lblClientType.Name = "lblClientType"
        Me.lblClientType.Size = New System.Drawing.Size(60, 13)
        Me.lblClientType.SkipBackColorOverride = False
        Me.lblClientType.SkipFontOverride = True
        Me.lblClientType.SkipForeColorOverride = False
        Me.lblClientType.TabIndex = 2
        Me.lblClientType.Text = "Client Type"
        '
        'cboBuySell
        '
        Me.cboBuySell.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboBuySell.BackColor = System.Drawing.Color.White
        Me.cboBuySell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBuySell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboBuySell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBuySell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBuySell.IS_ReadOnly = False
        Me.cboBuySell.Items.AddRange(New Object() {"BUY", "SELL"})
        Me.cboBuySell.Location = New System.Drawing.Point(163, 3)
        Me.cboBuySell.Name = "cboBuySell"
        Me.cboBuySell.Size = New System.Drawing.Size(62, 21)
        Me.cboBuySell.TabIndex = 1
        '
        'CmpLabel1
        '
        Me.CmpLabel1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(115, 7)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(42, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = True
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 0
        Me.CmpLabel1.Text = "BuySell"
        '
        'tbplTradeSummary
        '
        Me.tbplTradeSummary.ColumnCount = 4
        Me.tbplTradeSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.tbplTradeSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.tbplTradeSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 144.0!))
        Me.tbplTradeSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 147.0!))
        Me.tbplTradeSummary.Controls.Add(Me.lblSummary, 0, 0)
        Me.tbplTradeSummary.Controls.Add(Me.btnResidualBasket, 3, 0)
        Me.tbplTradeSummary.Controls.Add(Me.btnSquareOff, 2, 0)
        Me.tbplTradeSummary.Controls.Add(Me.btnGetSummary, 1, 0)
        Me.tbplTradeSummary.Location = New System.Drawing.Point(6, 266)
        Me.tbplTradeSummary.Name = "tbplTradeSummary"
        Me.tbplTradeSummary.RowCount = 1
        Me.tbplTradeSummary.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbplTradeSummary.Size = New System.Drawing.Size(561, 24)
        Me.tbplTradeSummary.TabIndex = 40
        '
        'lblSummary
        '
        Me.lblSummary.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSummary.AutoSize = True
        Me.lblSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummary.Location = New System.Drawing.Point(3, 5)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(165, 13)
        Me.lblSummary.TabIndex = 1
        Me.lblSummary.Text = "Executed Basket Summary :"
        '
        'btnResidualBasket
        '
        Me.btnResidualBasket.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnResidualBasket.Location = New System.Drawing.Point(415, 1)
        Me.btnResidualBasket.Margin = New System.Windows.Forms.Padding(1)
        Me.btnResidualBasket.Name = "btnResidualBasket"
        Me.btnResidualBasket.Size = New System.Drawing.Size(145, 22)
        Me.btnResidualBasket.TabIndex = 3
        Me.btnResidualBasket.Text = "Create Residual Basket"
        Me.btnResidualBasket.UseVisualStyleBackColor = True
        '
        'btnSquareOff
        '
        Me.btnSquareOff.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSquareOff.Location = New System.Drawing.Point(271, 1)
        Me.btnSquareOff.Margin = New System.Windows.Forms.Padding(1)
        Me.btnSquareOff.Name = "btnSquareOff"
        Me.btnSquareOff.Size = New System.Drawing.Size(140, 22)
        Me.btnSquareOff.TabIndex = 2
        Me.btnSquareOff.Text = "Create Square Off Basket"
        Me.btnSquareOff.UseVisualStyleBackColor = True
        '
        'btnGetSummary
        '
        Me.btnGetSummary.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnGetSummary.Location = New System.Drawing.Point(181, 1)
        Me.btnGetSummary.Margin = New System.Windows.Forms.Padding(1)
        Me.btnGetSummary.Name = "btnGetSummary"
        Me.btnGetSummary.Size = New System.Drawing.Size(88, 22)
        Me.btnGetSummary.TabIndex = 0
        Me.btnGetSummary.Text = "Get Summary"
        Me.btnGetSummary.UseVisualStyleBackColor = True
        '
        'frmAddBasketOrders
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(890, 513)
        Me.Controls.Add(Me.tbplMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MyText = "Add Basket Orders"
        Me.Name = "frmAddBasketOrders"
        Me.Text = "Add Basket Orders"
        Me.Controls.SetChildIndex(Me.tbplMain, 0)
        Me.tbplMain.ResumeLayout(False)
        CType(Me.lsvTrades, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lsvDefault, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.nudAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ctlbackofficeid.ResumeLayout(False)
        Me.tbplTradeSummary.ResumeLayout(False)
        Me.tbplTradeSummary.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbplMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents cboBaskets As System.Windows.Forms.ComboBox
    Friend WithEvents lblAmount As GUI.cmpLabel
    Friend WithEvents nudAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnGO As System.Windows.Forms.Button
    Friend WithEvents lsvDefault As InheritedList.InheritedVirtualListfast
    Friend WithEvents lsvTrades As InheritedList.InheritedVirtualListfast
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnPlaceOrder As System.Windows.Forms.Button
    Friend WithEvents lblClientType As GUI.cmpLabel
    Friend WithEvents cboClientType As GUI.cmpCombobox
    Friend WithEvents chkProClient As GUI.cmpCheckbox
    Friend WithEvents lblClientID As GUI.cmpLabel
    Friend WithEvents ctlbackofficeid As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents pnlTextBox As GUI.cmpPanel
    Friend WithEvents cboBuySell As GUI.cmpCombobox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents tbplTradeSummary As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnGetSummary As System.Windows.Forms.Button
    Friend WithEvents lblSummary As GUI.cmpLabel
    Friend WithEvents btnResidualBasket As System.Windows.Forms.Button
    Friend WithEvents btnSquareOff As System.Windows.Forms.Button
    Friend WithEvents chkIntraDel As GUI.cmpCheckbox
    Friend WithEvents lblActualAmount As GUI.cmpLabel
    Friend WithEvents lblActualAmountValue As GUI.cmpLabel
End Class
