Imports GUI

Partial Class MarkToMarket
    Inherits cmpUserControl

    ' UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.grpLevel = New GUI.cmpGroupBox(Me.components)
        Me.txtLoginID = New GUI.cmpTextbox(Me.components)
        Me.lblLoginID = New GUI.cmpLabel(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.txtBackOfficeID = New GUI.cmpTextbox(Me.components)
        Me.lblBackOfficeID = New GUI.cmpLabel(Me.components)
        Me.cboCategory = New GUI.cmpCombobox(Me.components)
        Me.lblCategory = New GUI.cmpLabel(Me.components)
        Me.grpExchange = New GUI.cmpGroupBox(Me.components)
        Me.cboProduct = New GUI.cmpCombobox(Me.components)
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.grpEdit = New GUI.cmpGroupBox(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.lstOrderType = New System.Windows.Forms.ListBox()
        Me.chkAutoSquareoff = New GUI.cmpCheckbox(Me.components)
        Me.grpMTMFlags = New GUI.cmpGroupBox(Me.components)
        Me.lblAutoSquareOff = New GUI.cmpLabel(Me.components)
        Me.lblWarningPercentage = New GUI.cmpLabel(Me.components)
        Me.lblCutOffPercent = New GUI.cmpLabel(Me.components)
        Me.txtCutOffPercentage = New GUI.cmpTextbox(Me.components)
        Me.lblWarningLevels = New GUI.cmpLabel(Me.components)
        Me.lblWarningType = New GUI.cmpLabel(Me.components)
        Me.cboWarningType = New GUI.cmpCombobox(Me.components)
        Me.cboWarningCategory = New GUI.cmpCombobox(Me.components)
        Me.grpLevel.SuspendLayout()
        Me.grpExchange.SuspendLayout()
        Me.grpEdit.SuspendLayout()
        Me.grpMTMFlags.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLevel
        '
        Me.grpLevel.BackColor = System.Drawing.SystemColors.Window
        Me.grpLevel.Controls.Add(Me.txtLoginID)
        Me.grpLevel.Controls.Add(Me.lblLoginID)
        Me.grpLevel.Controls.Add(Me.btnFind)
        Me.grpLevel.Controls.Add(Me.txtBackOfficeID)
        Me.grpLevel.Controls.Add(Me.lblBackOfficeID)
        Me.grpLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpLevel.Location = New System.Drawing.Point(10, 5)
        Me.grpLevel.Name = "grpLevel"
        Me.grpLevel.Size = New System.Drawing.Size(545, 43)
        Me.grpLevel.SkipBackColorOverride = False
        Me.grpLevel.SkipFontOverride = False
        Me.grpLevel.SkipForeColorOverride = False
        Me.grpLevel.TabIndex = 0
        Me.grpLevel.TabStop = False
        '
        'txtLoginID
        '
        Me.txtLoginID.BackColor = System.Drawing.Color.White
        Me.txtLoginID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLoginID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLoginID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLoginID.Location = New System.Drawing.Point(317, 14)
        Me.txtLoginID.Name = "txtLoginID"
        Me.txtLoginID.Size = New System.Drawing.Size(158, 20)
        Me.txtLoginID.TabIndex = 5
        '
        'lblLoginID
        '
        Me.lblLoginID.AutoSize = True
        Me.lblLoginID.BackColor = System.Drawing.SystemColors.Window
        Me.lblLoginID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoginID.Location = New System.Drawing.Point(267, 17)
        Me.lblLoginID.Name = "lblLoginID"
        Me.lblLoginID.Size = New System.Drawing.Size(44, 13)
        Me.lblLoginID.SkipBackColorOverride = False
        Me.lblLoginID.SkipFontOverride = False
        Me.lblLoginID.SkipForeColorOverride = False
        Me.lblLoginID.TabIndex = 4
        Me.lblLoginID.Text = "LoginID"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(210, 16)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(24, 16)
        Me.btnFind.TabIndex = 3
        Me.btnFind.Text = "+"
        '
        'txtBackOfficeID
        '
        Me.txtBackOfficeID.BackColor = System.Drawing.Color.White
        Me.txtBackOfficeID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBackOfficeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBackOfficeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBackOfficeID.Location = New System.Drawing.Point(56, 13)
        Me.txtBackOfficeID.Name = "txtBackOfficeID"
        Me.txtBackOfficeID.Size = New System.Drawing.Size(150, 20)
        Me.txtBackOfficeID.TabIndex = 2
        '
        'lblBackOfficeID
        '
        Me.lblBackOfficeID.AutoSize = True
        Me.lblBackOfficeID.BackColor = System.Drawing.SystemColors.Window
        Me.lblBackOfficeID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOfficeID.Location = New System.Drawing.Point(10, 16)
        Me.lblBackOfficeID.Name = "lblBackOfficeID"
        Me.lblBackOfficeID.Size = New System.Drawing.Size(35, 13)
        Me.lblBackOfficeID.SkipBackColorOverride = False
        Me.lblBackOfficeID.SkipFontOverride = False
        Me.lblBackOfficeID.SkipForeColorOverride = False
        Me.lblBackOfficeID.TabIndex = 1
        Me.lblBackOfficeID.Text = "Name"
        '
        'cboCategory
        '
        Me.cboCategory.BackColor = System.Drawing.Color.White
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCategory.IS_ReadOnly = False
        Me.cboCategory.Location = New System.Drawing.Point(61, 16)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(132, 21)
        Me.cboCategory.TabIndex = 8
        '
        'lblCategory
        '
        Me.lblCategory.AutoSize = True
        Me.lblCategory.BackColor = System.Drawing.SystemColors.Window
        Me.lblCategory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCategory.Location = New System.Drawing.Point(9, 19)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(49, 13)
        Me.lblCategory.SkipBackColorOverride = False
        Me.lblCategory.SkipFontOverride = False
        Me.lblCategory.SkipForeColorOverride = False
        Me.lblCategory.TabIndex = 7
        Me.lblCategory.Text = "Category"
        '
        'grpExchange
        '
        Me.grpExchange.BackColor = System.Drawing.SystemColors.Window
        Me.grpExchange.Controls.Add(Me.cboProduct)
        Me.grpExchange.Controls.Add(Me.lblSegment)
        Me.grpExchange.Controls.Add(Me.cboMarket)
        Me.grpExchange.Controls.Add(Me.cboExchange)
        Me.grpExchange.Controls.Add(Me.lblMarket)
        Me.grpExchange.Controls.Add(Me.lblExchange)
        Me.grpExchange.Controls.Add(Me.cboCategory)
        Me.grpExchange.Controls.Add(Me.lblCategory)
        Me.grpExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpExchange.Location = New System.Drawing.Point(8, 57)
        Me.grpExchange.Name = "grpExchange"
        Me.grpExchange.Size = New System.Drawing.Size(593, 51)
        Me.grpExchange.SkipBackColorOverride = False
        Me.grpExchange.SkipFontOverride = False
        Me.grpExchange.SkipForeColorOverride = False
        Me.grpExchange.TabIndex = 6
        Me.grpExchange.TabStop = False
        '
        'cboProduct
        '
        Me.cboProduct.BackColor = System.Drawing.Color.White
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboProduct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboProduct.IS_ReadOnly = False
        Me.cboProduct.Location = New System.Drawing.Point(74, 93)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(123, 21)
        Me.cboProduct.TabIndex = 7
        Me.cboProduct.Visible = False
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Window
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.Location = New System.Drawing.Point(8, 96)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(44, 13)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 8
        Me.lblSegment.Text = "Product"
        Me.lblSegment.Visible = False
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(444, 16)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(132, 21)
        Me.cboMarket.TabIndex = 12
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(259, 16)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(125, 21)
        Me.cboExchange.TabIndex = 10
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Window
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(405, 19)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 11
        Me.lblMarket.Text = "Market"
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Window
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(203, 19)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 9
        Me.lblExchange.Text = "Exchange"
        '
        'grpEdit
        '
        Me.grpEdit.BackColor = System.Drawing.SystemColors.Window
        Me.grpEdit.Controls.Add(Me.btnCancel)
        Me.grpEdit.Controls.Add(Me.btnSave)
        Me.grpEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpEdit.Location = New System.Drawing.Point(237, 214)
        Me.grpEdit.Name = "grpEdit"
        Me.grpEdit.Size = New System.Drawing.Size(182, 37)
        Me.grpEdit.SkipBackColorOverride = False
        Me.grpEdit.SkipFontOverride = False
        Me.grpEdit.SkipForeColorOverride = False
        Me.grpEdit.TabIndex = 27
        Me.grpEdit.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(95, 11)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(56, 20)
        Me.btnCancel.TabIndex = 29
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(27, 11)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(56, 20)
        Me.btnSave.TabIndex = 28
        Me.btnSave.Text = "Save"
        '
        'lstOrderType
        '
        Me.lstOrderType.Location = New System.Drawing.Point(334, 144)
        Me.lstOrderType.Name = "lstOrderType"
        Me.lstOrderType.Size = New System.Drawing.Size(112, 17)
        Me.lstOrderType.TabIndex = 16
        '
        'chkAutoSquareoff
        '
        Me.chkAutoSquareoff.BackColor = System.Drawing.SystemColors.Window
        Me.chkAutoSquareoff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAutoSquareoff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoSquareoff.Location = New System.Drawing.Point(110, 12)
        Me.chkAutoSquareoff.Name = "chkAutoSquareoff"
        Me.chkAutoSquareoff.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoSquareoff.SkipBackColorOverride = False
        Me.chkAutoSquareoff.SkipFontOverride = False
        Me.chkAutoSquareoff.SkipForeColorOverride = False
        Me.chkAutoSquareoff.TabIndex = 18
        Me.chkAutoSquareoff.UseVisualStyleBackColor = False
        '
        'grpMTMFlags
        '
        Me.grpMTMFlags.BackColor = System.Drawing.SystemColors.Window
        Me.grpMTMFlags.Controls.Add(Me.chkAutoSquareoff)
        Me.grpMTMFlags.Controls.Add(Me.lblAutoSquareOff)
        Me.grpMTMFlags.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpMTMFlags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpMTMFlags.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpMTMFlags.Location = New System.Drawing.Point(459, 132)
        Me.grpMTMFlags.Name = "grpMTMFlags"
        Me.grpMTMFlags.Size = New System.Drawing.Size(135, 33)
        Me.grpMTMFlags.SkipBackColorOverride = False
        Me.grpMTMFlags.SkipFontOverride = False
        Me.grpMTMFlags.SkipForeColorOverride = False
        Me.grpMTMFlags.TabIndex = 0
        Me.grpMTMFlags.TabStop = False
        '
        'lblAutoSquareOff
        '
        Me.lblAutoSquareOff.AutoSize = True
        Me.lblAutoSquareOff.BackColor = System.Drawing.SystemColors.Window
        Me.lblAutoSquareOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAutoSquareOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAutoSquareOff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAutoSquareOff.Location = New System.Drawing.Point(2, 12)
        Me.lblAutoSquareOff.Name = "lblAutoSquareOff"
        Me.lblAutoSquareOff.Size = New System.Drawing.Size(107, 13)
        Me.lblAutoSquareOff.SkipBackColorOverride = False
        Me.lblAutoSquareOff.SkipFontOverride = False
        Me.lblAutoSquareOff.SkipForeColorOverride = False
        Me.lblAutoSquareOff.TabIndex = 17
        Me.lblAutoSquareOff.Text = "Auto SquareOff"
        '
        'lblWarningPercentage
        '
        Me.lblWarningPercentage.AutoSize = True
        Me.lblWarningPercentage.BackColor = System.Drawing.SystemColors.Window
        Me.lblWarningPercentage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWarningPercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblWarningPercentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWarningPercentage.Location = New System.Drawing.Point(246, 178)
        Me.lblWarningPercentage.Name = "lblWarningPercentage"
        Me.lblWarningPercentage.Size = New System.Drawing.Size(76, 13)
        Me.lblWarningPercentage.SkipBackColorOverride = False
        Me.lblWarningPercentage.SkipFontOverride = False
        Me.lblWarningPercentage.SkipForeColorOverride = False
        Me.lblWarningPercentage.TabIndex = 21
        Me.lblWarningPercentage.Text = "Warning Level"
        '
        'lblCutOffPercent
        '
        Me.lblCutOffPercent.AutoSize = True
        Me.lblCutOffPercent.BackColor = System.Drawing.SystemColors.Window
        Me.lblCutOffPercent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCutOffPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCutOffPercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCutOffPercent.Location = New System.Drawing.Point(246, 146)
        Me.lblCutOffPercent.Name = "lblCutOffPercent"
        Me.lblCutOffPercent.Size = New System.Drawing.Size(66, 13)
        Me.lblCutOffPercent.SkipBackColorOverride = False
        Me.lblCutOffPercent.SkipFontOverride = False
        Me.lblCutOffPercent.SkipForeColorOverride = False
        Me.lblCutOffPercent.TabIndex = 15
        Me.lblCutOffPercent.Text = "CutOff Level"
        '
        'txtCutOffPercentage
        '
        Me.txtCutOffPercentage.BackColor = System.Drawing.Color.White
        Me.txtCutOffPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCutOffPercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCutOffPercentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCutOffPercentage.Location = New System.Drawing.Point(334, 141)
        Me.txtCutOffPercentage.Name = "txtCutOffPercentage"
        Me.txtCutOffPercentage.Size = New System.Drawing.Size(112, 20)
        Me.txtCutOffPercentage.TabIndex = 16
        '
        'lblWarningLevels
        '
        Me.lblWarningLevels.AutoSize = True
        Me.lblWarningLevels.BackColor = System.Drawing.SystemColors.Window
        Me.lblWarningLevels.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWarningLevels.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblWarningLevels.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWarningLevels.Location = New System.Drawing.Point(14, 179)
        Me.lblWarningLevels.Name = "lblWarningLevels"
        Me.lblWarningLevels.Size = New System.Drawing.Size(83, 13)
        Me.lblWarningLevels.SkipBackColorOverride = False
        Me.lblWarningLevels.SkipFontOverride = False
        Me.lblWarningLevels.SkipForeColorOverride = False
        Me.lblWarningLevels.TabIndex = 19
        Me.lblWarningLevels.Text = "No Of Warnings"
        '
        'lblWarningType
        '
        Me.lblWarningType.AutoSize = True
        Me.lblWarningType.BackColor = System.Drawing.SystemColors.Window
        Me.lblWarningType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWarningType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblWarningType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWarningType.Location = New System.Drawing.Point(13, 143)
        Me.lblWarningType.Name = "lblWarningType"
        Me.lblWarningType.Size = New System.Drawing.Size(92, 13)
        Me.lblWarningType.SkipBackColorOverride = False
        Me.lblWarningType.SkipFontOverride = False
        Me.lblWarningType.SkipForeColorOverride = False
        Me.lblWarningType.TabIndex = 13
        Me.lblWarningType.Text = "Warning Category"
        '
        'cboWarningType
        '
        Me.cboWarningType.BackColor = System.Drawing.Color.White
        Me.cboWarningType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWarningType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboWarningType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboWarningType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboWarningType.IS_ReadOnly = False
        Me.cboWarningType.Location = New System.Drawing.Point(112, 175)
        Me.cboWarningType.Name = "cboWarningType"
        Me.cboWarningType.Size = New System.Drawing.Size(112, 21)
        Me.cboWarningType.TabIndex = 20
        '
        'cboWarningCategory
        '
        Me.cboWarningCategory.BackColor = System.Drawing.Color.White
        Me.cboWarningCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWarningCategory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboWarningCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboWarningCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboWarningCategory.IS_ReadOnly = False
        Me.cboWarningCategory.Location = New System.Drawing.Point(116, 140)
        Me.cboWarningCategory.Name = "cboWarningCategory"
        Me.cboWarningCategory.Size = New System.Drawing.Size(108, 21)
        Me.cboWarningCategory.TabIndex = 14
        '
        'MarkToMarket
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.grpMTMFlags)
        Me.Controls.Add(Me.cboWarningCategory)
        Me.Controls.Add(Me.cboWarningType)
        Me.Controls.Add(Me.lblWarningType)
        Me.Controls.Add(Me.lblWarningLevels)
        Me.Controls.Add(Me.grpEdit)
        Me.Controls.Add(Me.txtCutOffPercentage)
        Me.Controls.Add(Me.lblCutOffPercent)
        Me.Controls.Add(Me.lblWarningPercentage)
        Me.Controls.Add(Me.lstOrderType)
        Me.Controls.Add(Me.grpExchange)
        Me.Controls.Add(Me.grpLevel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "MarkToMarket"
        Me.Size = New System.Drawing.Size(643, 257)
        Me.grpLevel.ResumeLayout(False)
        Me.grpLevel.PerformLayout()
        Me.grpExchange.ResumeLayout(False)
        Me.grpExchange.PerformLayout()
        Me.grpEdit.ResumeLayout(False)
        Me.grpMTMFlags.ResumeLayout(False)
        Me.grpMTMFlags.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lstOrderType As System.Windows.Forms.ListBox
    Friend WithEvents chkAutoSquareoff As cmpCheckbox
    Friend WithEvents grpMTMFlags As cmpGroupBox
    Friend WithEvents lblAutoSquareOff As cmpLabel
    Friend WithEvents lblWarningPercentage As cmpLabel
    Friend WithEvents lblCutOffPercent As cmpLabel
    Friend WithEvents txtCutOffPercentage As cmpTextbox
    Friend WithEvents lblWarningLevels As cmpLabel
    Friend WithEvents lblWarningType As cmpLabel
    Friend WithEvents cboWarningType As cmpCombobox
    Friend WithEvents cboWarningCategory As cmpCombobox
    Friend WithEvents grpLevel As cmpGroupBox
    Friend WithEvents btnFind As cmpButton
    Friend WithEvents grpExchange As cmpGroupBox
    Friend WithEvents lblExchange As cmpLabel
    Friend WithEvents lblMarket As cmpLabel
    Friend WithEvents lblSegment As cmpLabel
    Friend WithEvents grpEdit As cmpGroupBox
    Friend WithEvents btnSave As cmpButton
    Friend WithEvents btnCancel As cmpButton
    Friend WithEvents cboProduct As cmpCombobox
    Friend WithEvents cboMarket As cmpCombobox
    Friend WithEvents cboExchange As cmpCombobox
    Friend WithEvents txtBackOfficeID As cmpTextbox
    Friend WithEvents lblBackOfficeID As cmpLabel
    Friend WithEvents lblLoginID As cmpLabel
    Friend WithEvents txtLoginID As cmpTextbox
    Friend WithEvents lblCategory As cmpLabel
    Friend WithEvents cboCategory As cmpCombobox

End Class
