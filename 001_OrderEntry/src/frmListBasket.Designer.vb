Imports System.Windows.Forms
Imports GUI
Imports InheritedList

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmListBasket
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
        Me.components = New System.ComponentModel.Container
        Me.tbplMain = New System.Windows.Forms.TableLayoutPanel()
        Me.tbplDefaultBasket = New System.Windows.Forms.TableLayoutPanel()
        Me.btnDefaultBasketGo = New GUI.cmpButton(Me.components)
        Me.cboDefaultBasket = New GUI.cmpCombobox(Me.components)
        Me.lblDefaultBasket = New GUI.cmpLabel(Me.components)
        Me.tbplUserBaskets = New System.Windows.Forms.TableLayoutPanel()
        Me.btnUserBasketGo = New GUI.cmpButton(Me.components)
        Me.lblUserBaskets = New GUI.cmpLabel(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtNewBasket = New GUI.cmpTextbox(Me.components)
        Me.cboUserBaskets = New GUI.cmpCombobox(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnRemoveMltiple = New GUI.cmpButton(Me.components)
        Me.btnRemoveSingle = New GUI.cmpButton(Me.components)
        Me.btnAddSingle = New GUI.cmpButton(Me.components)
        Me.btnAddMultiple = New GUI.cmpButton(Me.components)
        Me.lsvDefault = New InheritedList.InheritedVirtualListfast()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnNew = New GUI.cmpButton(Me.components)
        Me.btnDelete = New GUI.cmpButton(Me.components)
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lsvUser = New InheritedList.InheritedVirtualListfast()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTotalWeightage = New GUI.cmpLabel(Me.components)
        Me.lblChangeWeightege = New GUI.cmpLabel(Me.components)
        Me.btnApply = New GUI.cmpButton(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.txtTotalWeightage = New GUI.cmpTextbox(Me.components)
        Me.txtRemainingWeightage = New GUI.cmpTextbox(Me.components)
        Me.nudChangeWeightage = New System.Windows.Forms.NumericUpDown()
        Me.tbplAddScript = New System.Windows.Forms.TableLayoutPanel()
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.lblWeightage = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.nudAddScriptWeightage = New System.Windows.Forms.NumericUpDown()
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.tbplMain.SuspendLayout()
        Me.tbplDefaultBasket.SuspendLayout()
        Me.tbplUserBaskets.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.lsvDefault, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.lsvUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.nudChangeWeightage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbplAddScript.SuspendLayout()
        CType(Me.nudAddScriptWeightage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbplMain
        '
        Me.tbplMain.ColumnCount = 3
        Me.tbplMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tbplMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tbplMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tbplMain.Controls.Add(Me.tbplDefaultBasket, 0, 0)
        Me.tbplMain.Controls.Add(Me.tbplUserBaskets, 2, 0)
        Me.tbplMain.Controls.Add(Me.TableLayoutPanel1, 1, 1)
        Me.tbplMain.Controls.Add(Me.lsvDefault, 0, 1)
        Me.tbplMain.Controls.Add(Me.TableLayoutPanel2, 2, 2)
        Me.tbplMain.Controls.Add(Me.TableLayoutPanel3, 2, 1)
        Me.tbplMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbplMain.Location = New System.Drawing.Point(0, 0)
        Me.tbplMain.Name = "tbplMain"
        Me.tbplMain.RowCount = 3
        Me.tbplMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbplMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbplMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbplMain.Size = New System.Drawing.Size(752, 433)
        Me.tbplMain.TabIndex = 1
        '
        'tbplDefaultBasket
        '
        Me.tbplDefaultBasket.ColumnCount = 3
        Me.tbplDefaultBasket.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbplDefaultBasket.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 134.0!))
        Me.tbplDefaultBasket.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbplDefaultBasket.Controls.Add(Me.btnDefaultBasketGo, 2, 0)
        Me.tbplDefaultBasket.Controls.Add(Me.cboDefaultBasket, 1, 0)
        Me.tbplDefaultBasket.Controls.Add(Me.lblDefaultBasket, 0, 0)
        Me.tbplDefaultBasket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbplDefaultBasket.Location = New System.Drawing.Point(3, 3)
        Me.tbplDefaultBasket.Name = "tbplDefaultBasket"
        Me.tbplDefaultBasket.RowCount = 1
        Me.tbplDefaultBasket.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbplDefaultBasket.Size = New System.Drawing.Size(345, 26)
        Me.tbplDefaultBasket.TabIndex = 0
        '
        'btnDefaultBasketGo
        '
        Me.btnDefaultBasketGo.ChangeBackGroundImageAtRunTime = False
        Me.btnDefaultBasketGo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDefaultBasketGo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDefaultBasketGo.Location = New System.Drawing.Point(309, 0)
        Me.btnDefaultBasketGo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDefaultBasketGo.Name = "btnDefaultBasketGo"
        Me.btnDefaultBasketGo.OverrideForeColor = False
        Me.btnDefaultBasketGo.Size = New System.Drawing.Size(36, 26)
        Me.btnDefaultBasketGo.TabIndex = 40
        Me.btnDefaultBasketGo.Text = "Go"
        Me.btnDefaultBasketGo.UseVisualStyleBackColor = True
        '
        'cboDefaultBasket
        '
        Me.cboDefaultBasket.BackColor = System.Drawing.Color.White
        Me.cboDefaultBasket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultBasket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboDefaultBasket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboDefaultBasket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDefaultBasket.IS_ReadOnly = False
        Me.cboDefaultBasket.Location = New System.Drawing.Point(178, 3)
        Me.cboDefaultBasket.Name = "cboDefaultBasket"
        Me.cboDefaultBasket.Size = New System.Drawing.Size(128, 21)
        Me.cboDefaultBasket.TabIndex = 6
        '
        'lblDefaultBasket
        '
        Me.lblDefaultBasket.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDefaultBasket.AutoSize = True
        Me.lblDefaultBasket.BackColor = System.Drawing.SystemColors.Control
        Me.lblDefaultBasket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDefaultBasket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDefaultBasket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDefaultBasket.Location = New System.Drawing.Point(87, 6)
        Me.lblDefaultBasket.Name = "lblDefaultBasket"
        Me.lblDefaultBasket.Size = New System.Drawing.Size(85, 13)
        Me.lblDefaultBasket.SkipBackColorOverride = False
        Me.lblDefaultBasket.SkipFontOverride = False
        Me.lblDefaultBasket.SkipForeColorOverride = False
        Me.lblDefaultBasket.TabIndex = 0
        Me.lblDefaultBasket.Text = "Default Baskets "
        '
        'tbplUserBaskets
        '
        Me.tbplUserBaskets.ColumnCount = 3
        Me.tbplUserBaskets.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbplUserBaskets.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 135.0!))
        Me.tbplUserBaskets.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tbplUserBaskets.Controls.Add(Me.lblUserBaskets, 0, 0)
        Me.tbplUserBaskets.Controls.Add(Me.Panel1, 1, 0)
        Me.tbplUserBaskets.Controls.Add(Me.btnUserBasketGo, 2, 0)
        Me.tbplUserBaskets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbplUserBaskets.Location = New System.Drawing.Point(404, 3)
        Me.tbplUserBaskets.Name = "tbplUserBaskets"
        Me.tbplUserBaskets.RowCount = 1
        Me.tbplUserBaskets.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbplUserBaskets.Size = New System.Drawing.Size(345, 26)
        Me.tbplUserBaskets.TabIndex = 1
        '
        'btnUserBasketGo
        '
        Me.btnUserBasketGo.ChangeBackGroundImageAtRunTime = False
        Me.btnUserBasketGo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUserBasketGo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnUserBasketGo.Location = New System.Drawing.Point(310, 0)
        Me.btnUserBasketGo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUserBasketGo.Name = "btnUserBasketGo"
        Me.btnUserBasketGo.OverrideForeColor = False
        Me.btnUserBasketGo.Size = New System.Drawing.Size(35, 23)
        Me.btnUserBasketGo.TabIndex = 41
        Me.btnUserBasketGo.Text = "Go"
        Me.btnUserBasketGo.UseVisualStyleBackColor = True
        '
        'lblUserBaskets
        '
        Me.lblUserBaskets.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblUserBaskets.AutoSize = True
        Me.lblUserBaskets.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserBaskets.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUserBaskets.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUserBaskets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserBaskets.Location = New System.Drawing.Point(99, 6)
        Me.lblUserBaskets.Name = "lblUserBaskets"
        Me.lblUserBaskets.Size = New System.Drawing.Size(73, 13)
        Me.lblUserBaskets.SkipBackColorOverride = False
        Me.lblUserBaskets.SkipFontOverride = False
        Me.lblUserBaskets.SkipForeColorOverride = False
        Me.lblUserBaskets.TabIndex = 1
        Me.lblUserBaskets.Text = "User Baskets "
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtNewBasket)
        Me.Panel1.Controls.Add(Me.cboUserBaskets)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(175, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(135, 26)
        Me.Panel1.TabIndex = 2
        '
        'txtNewBasket
        '
        Me.txtNewBasket.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtNewBasket.BackColor = System.Drawing.Color.White
        Me.txtNewBasket.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewBasket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNewBasket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNewBasket.Location = New System.Drawing.Point(0, 2)
        Me.txtNewBasket.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNewBasket.Name = "txtNewBasket"
        Me.txtNewBasket.Size = New System.Drawing.Size(120, 20)
        Me.txtNewBasket.TabIndex = 7
        '
        'cboUserBaskets
        '
        Me.cboUserBaskets.BackColor = System.Drawing.Color.White
        Me.cboUserBaskets.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserBaskets.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUserBaskets.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUserBaskets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUserBaskets.IS_ReadOnly = False
        Me.cboUserBaskets.Location = New System.Drawing.Point(0, 3)
        Me.cboUserBaskets.Margin = New System.Windows.Forms.Padding(0)
        Me.cboUserBaskets.Name = "cboUserBaskets"
        Me.cboUserBaskets.Size = New System.Drawing.Size(135, 21)
        Me.cboUserBaskets.TabIndex = 6
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnRemoveMltiple, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnRemoveSingle, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddSingle, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddMultiple, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(354, 157)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(44, 121)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'btnRemoveMltiple
        '
        Me.btnRemoveMltiple.ChangeBackGroundImageAtRunTime = False
        Me.btnRemoveMltiple.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemoveMltiple.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemoveMltiple.Location = New System.Drawing.Point(3, 93)
        Me.btnRemoveMltiple.Name = "btnRemoveMltiple"
        Me.btnRemoveMltiple.OverrideForeColor = False
        Me.btnRemoveMltiple.Size = New System.Drawing.Size(38, 23)
        Me.btnRemoveMltiple.TabIndex = 3
        Me.btnRemoveMltiple.Text = "<<"
        Me.btnRemoveMltiple.UseVisualStyleBackColor = True
        '
        'btnRemoveSingle
        '
        Me.btnRemoveSingle.ChangeBackGroundImageAtRunTime = False
        Me.btnRemoveSingle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemoveSingle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemoveSingle.Location = New System.Drawing.Point(3, 63)
        Me.btnRemoveSingle.Name = "btnRemoveSingle"
        Me.btnRemoveSingle.OverrideForeColor = False
        Me.btnRemoveSingle.Size = New System.Drawing.Size(38, 23)
        Me.btnRemoveSingle.TabIndex = 2
        Me.btnRemoveSingle.Text = "<"
        Me.btnRemoveSingle.UseVisualStyleBackColor = True
        '
        'btnAddSingle
        '
        Me.btnAddSingle.ChangeBackGroundImageAtRunTime = False
        Me.btnAddSingle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddSingle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddSingle.Location = New System.Drawing.Point(3, 33)
        Me.btnAddSingle.Name = "btnAddSingle"
        Me.btnAddSingle.OverrideForeColor = False
        Me.btnAddSingle.Size = New System.Drawing.Size(38, 23)
        Me.btnAddSingle.TabIndex = 1
        Me.btnAddSingle.Text = ">"
        Me.btnAddSingle.UseVisualStyleBackColor = True
        '
        'btnAddMultiple
        '
        Me.btnAddMultiple.ChangeBackGroundImageAtRunTime = False
        Me.btnAddMultiple.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddMultiple.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddMultiple.Location = New System.Drawing.Point(3, 3)
        Me.btnAddMultiple.Name = "btnAddMultiple"
        Me.btnAddMultiple.OverrideForeColor = False
        Me.btnAddMultiple.Size = New System.Drawing.Size(38, 23)
        Me.btnAddMultiple.TabIndex = 0
        Me.btnAddMultiple.Text = ">>"
        Me.btnAddMultiple.UseVisualStyleBackColor = True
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
        Me.lsvDefault.Location = New System.Drawing.Point(3, 35)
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
        Me.lsvDefault.Size = New System.Drawing.Size(345, 365)
        Me.lsvDefault.stopFlicker = False
        Me.lsvDefault.TabIndex = 37
        Me.lsvDefault.Title = ""
        Me.lsvDefault.TotalIncluded = False
        Me.lsvDefault.UseCompatibleStateImageBehavior = False
        Me.lsvDefault.View = System.Windows.Forms.View.Details
        Me.lsvDefault.VirtualMode = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnSave, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnCancel, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnNew, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnDelete, 3, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(404, 406)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(240, 24)
        Me.TableLayoutPanel2.TabIndex = 39
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(119, 1)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(58, 22)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(60, 1)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(58, 22)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.ChangeBackGroundImageAtRunTime = False
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnNew.Location = New System.Drawing.Point(1, 1)
        Me.btnNew.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.OverrideForeColor = False
        Me.btnNew.Size = New System.Drawing.Size(58, 22)
        Me.btnNew.TabIndex = 3
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.ChangeBackGroundImageAtRunTime = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.Location = New System.Drawing.Point(178, 1)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.OverrideForeColor = False
        Me.btnDelete.Size = New System.Drawing.Size(61, 22)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lsvUser, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.tbplAddScript, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(404, 35)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 54.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(345, 365)
        Me.TableLayoutPanel3.TabIndex = 40
        '
        'lsvUser
        '
        Me.lsvUser.AllowColumnReorder = True
        Me.lsvUser.AllowTextFileSaveOption = False
        Me.lsvUser.AutoAdjustSize = False
        Me.lsvUser.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lsvUser.CheckBoxes = False
        Me.lsvUser.ColumnsChanged = True
        Me.lsvUser.ControlIndex = CType(1, Short)
        Me.lsvUser.DisableRightClick = False
        Me.lsvUser.FetchNSaveToZALRORO = False
        Me.lsvUser.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lsvUser.ForeColor = System.Drawing.Color.White
        Me.lsvUser.FullRowSelect = True
        Me.lsvUser.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvUser.HideSelection = False
        Me.lsvUser.IsCollapsed = False
        Me.lsvUser.IsSkipOverrideBackColor = False
        Me.lsvUser.IsSkipOverrideFont = False
        Me.lsvUser.IsSkipOverrideForeColor = False
        Me.lsvUser.IsTotalIncluded = False
        Me.lsvUser.Location = New System.Drawing.Point(3, 57)
        Me.lsvUser.MaxID = CType(0, Long)
        Me.lsvUser.MaxIdColumnIndex = 0
        Me.lsvUser.MaxIdColumnName = Nothing
        Me.lsvUser.MultiSelect = False
        Me.lsvUser.Name = "lsvUser"
        Me.lsvUser.OverriddeFont = Nothing
        Me.lsvUser.RetainListViewEvenAfterClosingForm = False
        Me.lsvUser.RowIndexOfTotals = -1
        Me.lsvUser.SaveCheckBoxColumn = False
        Me.lsvUser.ScreenId = Nothing
        Me.lsvUser.ShowCommandMenuOnRightClick = True
        Me.lsvUser.ShowContextMenu = True
        Me.lsvUser.ShowGetColumnsWidth = False
        Me.lsvUser.ShowGroups = False
        Me.lsvUser.ShowListviewColorSetting = False
        Me.lsvUser.ShowSaveSettings = True
        Me.lsvUser.ShowSaveToTextFile = True
        Me.lsvUser.ShowSelectColumns = True
        Me.lsvUser.Size = New System.Drawing.Size(339, 246)
        Me.lsvUser.stopFlicker = False
        Me.lsvUser.TabIndex = 39
        Me.lsvUser.Title = ""
        Me.lsvUser.TotalIncluded = False
        Me.lsvUser.UseCompatibleStateImageBehavior = False
        Me.lsvUser.View = System.Windows.Forms.View.Details
        Me.lsvUser.VirtualMode = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblTotalWeightage, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblChangeWeightege, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnApply, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CmpLabel2, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtTotalWeightage, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtRemainingWeightage, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.nudChangeWeightage, 2, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 309)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(339, 53)
        Me.TableLayoutPanel4.TabIndex = 40
        '
        'lblTotalWeightage
        '
        Me.lblTotalWeightage.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTotalWeightage.AutoSize = True
        Me.lblTotalWeightage.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalWeightage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTotalWeightage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTotalWeightage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalWeightage.Location = New System.Drawing.Point(47, 33)
        Me.lblTotalWeightage.Name = "lblTotalWeightage"
        Me.lblTotalWeightage.Size = New System.Drawing.Size(34, 13)
        Me.lblTotalWeightage.SkipBackColorOverride = False
        Me.lblTotalWeightage.SkipFontOverride = False
        Me.lblTotalWeightage.SkipForeColorOverride = False
        Me.lblTotalWeightage.TabIndex = 4
        Me.lblTotalWeightage.Text = "Total "
        '
        'lblChangeWeightege
        '
        Me.lblChangeWeightege.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblChangeWeightege.AutoSize = True
        Me.lblChangeWeightege.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel4.SetColumnSpan(Me.lblChangeWeightege, 2)
        Me.lblChangeWeightege.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblChangeWeightege.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblChangeWeightege.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChangeWeightege.Location = New System.Drawing.Point(63, 7)
        Me.lblChangeWeightege.Name = "lblChangeWeightege"
        Me.lblChangeWeightege.Size = New System.Drawing.Size(102, 13)
        Me.lblChangeWeightege.SkipBackColorOverride = False
        Me.lblChangeWeightege.SkipFontOverride = False
        Me.lblChangeWeightege.SkipForeColorOverride = False
        Me.lblChangeWeightege.TabIndex = 2
        Me.lblChangeWeightege.Text = "Change Weightage "
        '
        'btnApply
        '
        Me.btnApply.ChangeBackGroundImageAtRunTime = False
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnApply.Location = New System.Drawing.Point(253, 1)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(0)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.OverrideForeColor = False
        Me.btnApply.Size = New System.Drawing.Size(85, 25)
        Me.btnApply.TabIndex = 4
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'CmpLabel2
        '
        Me.CmpLabel2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(189, 33)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(60, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 3
        Me.CmpLabel2.Text = "Remaining "
        '
        'txtTotalWeightage
        '
        Me.txtTotalWeightage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtTotalWeightage.BackColor = System.Drawing.Color.White
        Me.txtTotalWeightage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotalWeightage.Enabled = False
        Me.txtTotalWeightage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTotalWeightage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTotalWeightage.Location = New System.Drawing.Point(86, 30)
        Me.txtTotalWeightage.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.txtTotalWeightage.Name = "txtTotalWeightage"
        Me.txtTotalWeightage.Size = New System.Drawing.Size(64, 20)
        Me.txtTotalWeightage.TabIndex = 6
        '
        'txtRemainingWeightage
        '
        Me.txtRemainingWeightage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtRemainingWeightage.BackColor = System.Drawing.Color.White
        Me.txtRemainingWeightage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemainingWeightage.Enabled = False
        Me.txtRemainingWeightage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRemainingWeightage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRemainingWeightage.Location = New System.Drawing.Point(254, 30)
        Me.txtRemainingWeightage.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.txtRemainingWeightage.Name = "txtRemainingWeightage"
        Me.txtRemainingWeightage.Size = New System.Drawing.Size(64, 20)
        Me.txtRemainingWeightage.TabIndex = 7
        '
        'nudChangeWeightage
        '
        Me.nudChangeWeightage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudChangeWeightage.DecimalPlaces = 4
        Me.nudChangeWeightage.Location = New System.Drawing.Point(170, 3)
        Me.nudChangeWeightage.Margin = New System.Windows.Forms.Padding(1)
        Me.nudChangeWeightage.Name = "nudChangeWeightage"
        Me.nudChangeWeightage.Size = New System.Drawing.Size(67, 20)
        Me.nudChangeWeightage.TabIndex = 8
        '
        'tbplAddScript
        '
        Me.tbplAddScript.ColumnCount = 4
        Me.tbplAddScript.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tbplAddScript.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 146.0!))
        Me.tbplAddScript.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 71.0!))
        Me.tbplAddScript.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbplAddScript.Controls.Add(Me.lblExchange, 0, 0)
        Me.tbplAddScript.Controls.Add(Me.lblWeightage, 2, 0)
        Me.tbplAddScript.Controls.Add(Me.lblSymbol, 1, 0)
        Me.tbplAddScript.Controls.Add(Me.nudAddScriptWeightage, 2, 1)
        Me.tbplAddScript.Controls.Add(Me.cboExchange, 0, 1)
        Me.tbplAddScript.Controls.Add(Me.txtSymbol, 1, 1)
        Me.tbplAddScript.Controls.Add(Me.btnAdd, 3, 1)
        Me.tbplAddScript.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbplAddScript.Location = New System.Drawing.Point(3, 3)
        Me.tbplAddScript.Name = "tbplAddScript"
        Me.tbplAddScript.RowCount = 2
        Me.tbplAddScript.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 41.66667!))
        Me.tbplAddScript.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 58.33333!))
        Me.tbplAddScript.Size = New System.Drawing.Size(339, 48)
        Me.tbplAddScript.TabIndex = 41
        '
        'lblExchange
        '
        Me.lblExchange.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(7, 3)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 5
        Me.lblExchange.Text = "Exchange"
        '
        'lblWeightage
        '
        Me.lblWeightage.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblWeightage.AutoSize = True
        Me.lblWeightage.BackColor = System.Drawing.SystemColors.Control
        Me.lblWeightage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWeightage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblWeightage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWeightage.Location = New System.Drawing.Point(222, 3)
        Me.lblWeightage.Name = "lblWeightage"
        Me.lblWeightage.Size = New System.Drawing.Size(59, 13)
        Me.lblWeightage.SkipBackColorOverride = False
        Me.lblWeightage.SkipFontOverride = False
        Me.lblWeightage.SkipForeColorOverride = False
        Me.lblWeightage.TabIndex = 7
        Me.lblWeightage.Text = "Weightage"
        '
        'lblSymbol
        '
        Me.lblSymbol.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(122, 3)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 6
        Me.lblSymbol.Text = "Symbol"
        '
        'nudAddScriptWeightage
        '
        Me.nudAddScriptWeightage.DecimalPlaces = 4
        Me.nudAddScriptWeightage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudAddScriptWeightage.Location = New System.Drawing.Point(217, 21)
        Me.nudAddScriptWeightage.Margin = New System.Windows.Forms.Padding(1)
        Me.nudAddScriptWeightage.Name = "nudAddScriptWeightage"
        Me.nudAddScriptWeightage.Size = New System.Drawing.Size(69, 20)
        Me.nudAddScriptWeightage.TabIndex = 9
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.FormattingEnabled = True
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(1, 21)
        Me.cboExchange.Margin = New System.Windows.Forms.Padding(1)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(68, 21)
        Me.cboExchange.TabIndex = 10
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.FormattingEnabled = True
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Location = New System.Drawing.Point(71, 23)
        Me.txtSymbol.Margin = New System.Windows.Forms.Padding(1)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(144, 21)
        Me.txtSymbol.TabIndex = 11
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(287, 20)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(52, 24)
        Me.btnAdd.TabIndex = 12
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'frmListBasket
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(752, 455)
        Me.Controls.Add(Me.tbplMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MyText = "Basket Creation"
        Me.Name = "frmListBasket"
        Me.Text = "Basket Creation"
        Me.Controls.SetChildIndex(Me.tbplMain, 0)
        Me.tbplMain.ResumeLayout(False)
        Me.tbplDefaultBasket.ResumeLayout(False)
        Me.tbplDefaultBasket.PerformLayout()
        Me.tbplUserBaskets.ResumeLayout(False)
        Me.tbplUserBaskets.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.lsvDefault, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.lsvUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.nudChangeWeightage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbplAddScript.ResumeLayout(False)
        Me.tbplAddScript.PerformLayout()
        CType(Me.nudAddScriptWeightage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbplMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbplDefaultBasket As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblDefaultBasket As GUI.cmpLabel
    Friend WithEvents tbplUserBaskets As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblUserBaskets As GUI.cmpLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnRemoveMltiple As GUI.cmpButton
    Friend WithEvents btnRemoveSingle As GUI.cmpButton
    Friend WithEvents btnAddSingle As GUI.cmpButton
    Friend WithEvents btnAddMultiple As GUI.cmpButton
    Friend WithEvents lsvDefault As InheritedList.InheritedVirtualListfast
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents btnApply As GUI.cmpButton
    Friend WithEvents btnNew As GUI.cmpButton
    Friend WithEvents cboDefaultBasket As GUI.cmpCombobox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtNewBasket As GUI.cmpTextbox
    Friend WithEvents cboUserBaskets As GUI.cmpCombobox
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnDefaultBasketGo As GUI.cmpButton
    Friend WithEvents btnUserBasketGo As GUI.cmpButton
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lsvUser As InheritedList.InheritedVirtualListfast
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblTotalWeightage As GUI.cmpLabel
    Friend WithEvents lblChangeWeightege As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents txtTotalWeightage As GUI.cmpTextbox
    Friend WithEvents txtRemainingWeightage As GUI.cmpTextbox
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents nudChangeWeightage As System.Windows.Forms.NumericUpDown
    Friend WithEvents tbplAddScript As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblWeightage As GUI.cmpLabel
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents nudAddScriptWeightage As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents btnAdd As GUI.cmpButton
End Class
