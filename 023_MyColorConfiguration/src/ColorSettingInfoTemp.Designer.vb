<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColorSettingInfoTemp
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblDescription = New GUI.cmpLabel(Me.components)
        Me.txtDescription = New GUI.cmpTextbox(Me.components)
        Me.fdlngFontDialog = New System.Windows.Forms.FontDialog()
        Me.cdlgBackColorDialog = New System.Windows.Forms.ColorDialog()
        Me.pnlFont = New GUI.cmpPanel(Me.components)
        Me.llblDelete = New System.Windows.Forms.LinkLabel()
        Me.lblParameterFont = New GUI.cmpLabel(Me.components)
        Me.lblFont = New System.Windows.Forms.Label()
        Me.pnlBackColor = New GUI.cmpPanel(Me.components)
        Me.lblBackgroundColor = New GUI.cmpLabel(Me.components)
        Me.lblBackColor = New System.Windows.Forms.Label()
        Me.cdlgForeColorDialog = New System.Windows.Forms.ColorDialog()
        Me.pnlForeColor = New GUI.cmpPanel(Me.components)
        Me.lblForeGrounColor = New GUI.cmpLabel(Me.components)
        Me.lblForeColor = New System.Windows.Forms.Label()
        Me.pnlSettingNPriority = New GUI.cmpPanel(Me.components)
        Me.cboColumnIdentifier = New GUI.cmpCombobox(Me.components)
        Me.cboPriority = New GUI.cmpCombobox(Me.components)
        Me.lblPriority = New GUI.cmpLabel(Me.components)
        Me.txtComparisonValue = New GUI.cmpTextbox(Me.components)
        Me.lblCompareValues = New GUI.cmpLabel(Me.components)
        Me.cboCompareCondition = New GUI.cmpCombobox(Me.components)
        Me.lblCompareValue = New GUI.cmpLabel(Me.components)
        Me.lblColumnIdentifier = New GUI.cmpLabel(Me.components)
        Me.pnlDescription = New GUI.cmpPanel(Me.components)
        Me.pnlListViewNColumnId = New GUI.cmpPanel(Me.components)
        Me.chkColumnId = New GUI.cmpCheckbox(Me.components)
        Me.chkIsListView = New GUI.cmpCheckbox(Me.components)
        Me.pnlFont.SuspendLayout()
        Me.pnlBackColor.SuspendLayout()
        Me.pnlForeColor.SuspendLayout()
        Me.pnlSettingNPriority.SuspendLayout()
        Me.pnlDescription.SuspendLayout()
        Me.pnlListViewNColumnId.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.BackColor = System.Drawing.SystemColors.Window
        Me.lblDescription.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDescription.Location = New System.Drawing.Point(16, 5)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(60, 13)
        Me.lblDescription.SkipBackColorOverride = False
        Me.lblDescription.SkipFontOverride = False
        Me.lblDescription.SkipForeColorOverride = False
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "Description"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDescription
        '
        Me.txtDescription.BackColor = System.Drawing.Color.White
        Me.txtDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDescription.Location = New System.Drawing.Point(143, 4)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(176, 20)
        Me.txtDescription.TabIndex = 1
        '
        'pnlFont
        '
        Me.pnlFont.BackColor = System.Drawing.SystemColors.Window
        Me.pnlFont.Controls.Add(Me.lblParameterFont)
        Me.pnlFont.Controls.Add(Me.lblFont)
        Me.pnlFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFont.Location = New System.Drawing.Point(0, 192)
        Me.pnlFont.Name = "pnlFont"
        Me.pnlFont.Size = New System.Drawing.Size(338, 33)
        Me.pnlFont.SkipBackColorOverride = False
        Me.pnlFont.SkipForeColorOverride = False
        Me.pnlFont.TabIndex = 17
        Me.pnlFont.Visible = False
        '
        'llblDelete
        '
        Me.llblDelete.AutoSize = True
        Me.llblDelete.Location = New System.Drawing.Point(287, 14)
        Me.llblDelete.Name = "llblDelete"
        Me.llblDelete.Size = New System.Drawing.Size(44, 13)
        Me.llblDelete.TabIndex = 5
        Me.llblDelete.TabStop = True
        Me.llblDelete.Text = "Delete"
        Me.llblDelete.Visible = False
        '
        'lblParameterFont
        '
        Me.lblParameterFont.AutoSize = True
        Me.lblParameterFont.BackColor = System.Drawing.SystemColors.Window
        Me.lblParameterFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblParameterFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblParameterFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParameterFont.Location = New System.Drawing.Point(16, 9)
        Me.lblParameterFont.Name = "lblParameterFont"
        Me.lblParameterFont.Size = New System.Drawing.Size(68, 13)
        Me.lblParameterFont.SkipBackColorOverride = False
        Me.lblParameterFont.SkipFontOverride = False
        Me.lblParameterFont.SkipForeColorOverride = False
        Me.lblParameterFont.TabIndex = 0
        Me.lblParameterFont.Text = " Display Font"
        '
        'lblFont
        '
        Me.lblFont.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblFont.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFont.Location = New System.Drawing.Point(143, 4)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(104, 24)
        Me.lblFont.TabIndex = 19
        Me.lblFont.Text = "Display Test"
        Me.lblFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlBackColor
        '
        Me.pnlBackColor.BackColor = System.Drawing.SystemColors.Window
        Me.pnlBackColor.Controls.Add(Me.lblBackgroundColor)
        Me.pnlBackColor.Controls.Add(Me.lblBackColor)
        Me.pnlBackColor.Controls.Add(Me.llblDelete)
        Me.pnlBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBackColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBackColor.Location = New System.Drawing.Point(0, 162)
        Me.pnlBackColor.Name = "pnlBackColor"
        Me.pnlBackColor.Size = New System.Drawing.Size(338, 30)
        Me.pnlBackColor.SkipBackColorOverride = False
        Me.pnlBackColor.SkipForeColorOverride = False
        Me.pnlBackColor.TabIndex = 18
        '
        'lblBackgroundColor
        '
        Me.lblBackgroundColor.AutoSize = True
        Me.lblBackgroundColor.BackColor = System.Drawing.SystemColors.Window
        Me.lblBackgroundColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackgroundColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackgroundColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackgroundColor.Location = New System.Drawing.Point(16, 8)
        Me.lblBackgroundColor.Name = "lblBackgroundColor"
        Me.lblBackgroundColor.Size = New System.Drawing.Size(65, 13)
        Me.lblBackgroundColor.SkipBackColorOverride = False
        Me.lblBackgroundColor.SkipFontOverride = False
        Me.lblBackgroundColor.SkipForeColorOverride = False
        Me.lblBackgroundColor.TabIndex = 0
        Me.lblBackgroundColor.Text = "Back Colour"
        '
        'lblBackColor
        '
        Me.lblBackColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackColor.Location = New System.Drawing.Point(143, 4)
        Me.lblBackColor.Name = "lblBackColor"
        Me.lblBackColor.Size = New System.Drawing.Size(40, 21)
        Me.lblBackColor.TabIndex = 20
        Me.lblBackColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlForeColor
        '
        Me.pnlForeColor.BackColor = System.Drawing.SystemColors.Window
        Me.pnlForeColor.Controls.Add(Me.lblForeGrounColor)
        Me.pnlForeColor.Controls.Add(Me.lblForeColor)
        Me.pnlForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlForeColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlForeColor.Location = New System.Drawing.Point(0, 132)
        Me.pnlForeColor.Name = "pnlForeColor"
        Me.pnlForeColor.Size = New System.Drawing.Size(338, 30)
        Me.pnlForeColor.SkipBackColorOverride = False
        Me.pnlForeColor.SkipForeColorOverride = False
        Me.pnlForeColor.TabIndex = 20
        '
        'lblForeGrounColor
        '
        Me.lblForeGrounColor.AutoSize = True
        Me.lblForeGrounColor.BackColor = System.Drawing.SystemColors.Window
        Me.lblForeGrounColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblForeGrounColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblForeGrounColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblForeGrounColor.Location = New System.Drawing.Point(16, 7)
        Me.lblForeGrounColor.Name = "lblForeGrounColor"
        Me.lblForeGrounColor.Size = New System.Drawing.Size(61, 13)
        Me.lblForeGrounColor.SkipBackColorOverride = False
        Me.lblForeGrounColor.SkipFontOverride = False
        Me.lblForeGrounColor.SkipForeColorOverride = False
        Me.lblForeGrounColor.TabIndex = 0
        Me.lblForeGrounColor.Text = "Fore Colour"
        '
        'lblForeColor
        '
        Me.lblForeColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblForeColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForeColor.Location = New System.Drawing.Point(143, 3)
        Me.lblForeColor.Name = "lblForeColor"
        Me.lblForeColor.Size = New System.Drawing.Size(40, 22)
        Me.lblForeColor.TabIndex = 20
        Me.lblForeColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlSettingNPriority
        '
        Me.pnlSettingNPriority.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSettingNPriority.Controls.Add(Me.cboColumnIdentifier)
        Me.pnlSettingNPriority.Controls.Add(Me.cboPriority)
        Me.pnlSettingNPriority.Controls.Add(Me.lblPriority)
        Me.pnlSettingNPriority.Controls.Add(Me.txtComparisonValue)
        Me.pnlSettingNPriority.Controls.Add(Me.lblCompareValues)
        Me.pnlSettingNPriority.Controls.Add(Me.cboCompareCondition)
        Me.pnlSettingNPriority.Controls.Add(Me.lblCompareValue)
        Me.pnlSettingNPriority.Controls.Add(Me.lblColumnIdentifier)
        Me.pnlSettingNPriority.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSettingNPriority.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSettingNPriority.Location = New System.Drawing.Point(0, 31)
        Me.pnlSettingNPriority.Name = "pnlSettingNPriority"
        Me.pnlSettingNPriority.Size = New System.Drawing.Size(338, 101)
        Me.pnlSettingNPriority.SkipBackColorOverride = False
        Me.pnlSettingNPriority.SkipForeColorOverride = False
        Me.pnlSettingNPriority.TabIndex = 22
        '
        'cboColumnIdentifier
        '
        Me.cboColumnIdentifier.BackColor = System.Drawing.Color.White
        Me.cboColumnIdentifier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColumnIdentifier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboColumnIdentifier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboColumnIdentifier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboColumnIdentifier.IS_ReadOnly = False
        Me.cboColumnIdentifier.Location = New System.Drawing.Point(143, 4)
        Me.cboColumnIdentifier.Name = "cboColumnIdentifier"
        Me.cboColumnIdentifier.Size = New System.Drawing.Size(176, 21)
        Me.cboColumnIdentifier.TabIndex = 21
        '
        'cboPriority
        '
        Me.cboPriority.BackColor = System.Drawing.Color.White
        Me.cboPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriority.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboPriority.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboPriority.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboPriority.IS_ReadOnly = False
        Me.cboPriority.Location = New System.Drawing.Point(143, 76)
        Me.cboPriority.Name = "cboPriority"
        Me.cboPriority.Size = New System.Drawing.Size(56, 21)
        Me.cboPriority.TabIndex = 20
        '
        'lblPriority
        '
        Me.lblPriority.AutoSize = True
        Me.lblPriority.BackColor = System.Drawing.SystemColors.Window
        Me.lblPriority.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPriority.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPriority.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriority.Location = New System.Drawing.Point(16, 80)
        Me.lblPriority.Name = "lblPriority"
        Me.lblPriority.Size = New System.Drawing.Size(38, 13)
        Me.lblPriority.SkipBackColorOverride = False
        Me.lblPriority.SkipFontOverride = False
        Me.lblPriority.SkipForeColorOverride = False
        Me.lblPriority.TabIndex = 19
        Me.lblPriority.Text = "Priority"
        Me.lblPriority.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtComparisonValue
        '
        Me.txtComparisonValue.BackColor = System.Drawing.Color.White
        Me.txtComparisonValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComparisonValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtComparisonValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtComparisonValue.Location = New System.Drawing.Point(143, 53)
        Me.txtComparisonValue.Name = "txtComparisonValue"
        Me.txtComparisonValue.Size = New System.Drawing.Size(96, 20)
        Me.txtComparisonValue.TabIndex = 18
        '
        'lblCompareValues
        '
        Me.lblCompareValues.AutoSize = True
        Me.lblCompareValues.BackColor = System.Drawing.SystemColors.Window
        Me.lblCompareValues.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCompareValues.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCompareValues.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCompareValues.Location = New System.Drawing.Point(16, 56)
        Me.lblCompareValues.Name = "lblCompareValues"
        Me.lblCompareValues.Size = New System.Drawing.Size(92, 13)
        Me.lblCompareValues.SkipBackColorOverride = False
        Me.lblCompareValues.SkipFontOverride = False
        Me.lblCompareValues.SkipForeColorOverride = False
        Me.lblCompareValues.TabIndex = 17
        Me.lblCompareValues.Text = "Comparison Value"
        Me.lblCompareValues.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboCompareCondition
        '
        Me.cboCompareCondition.BackColor = System.Drawing.Color.White
        Me.cboCompareCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompareCondition.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCompareCondition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCompareCondition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCompareCondition.IS_ReadOnly = False
        Me.cboCompareCondition.Location = New System.Drawing.Point(143, 29)
        Me.cboCompareCondition.Name = "cboCompareCondition"
        Me.cboCompareCondition.Size = New System.Drawing.Size(176, 21)
        Me.cboCompareCondition.TabIndex = 16
        '
        'lblCompareValue
        '
        Me.lblCompareValue.AutoSize = True
        Me.lblCompareValue.BackColor = System.Drawing.SystemColors.Window
        Me.lblCompareValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCompareValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCompareValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCompareValue.Location = New System.Drawing.Point(16, 33)
        Me.lblCompareValue.Name = "lblCompareValue"
        Me.lblCompareValue.Size = New System.Drawing.Size(115, 13)
        Me.lblCompareValue.SkipBackColorOverride = False
        Me.lblCompareValue.SkipFontOverride = False
        Me.lblCompareValue.SkipForeColorOverride = False
        Me.lblCompareValue.TabIndex = 15
        Me.lblCompareValue.Text = "Comparison Condition  "
        Me.lblCompareValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblColumnIdentifier
        '
        Me.lblColumnIdentifier.AutoSize = True
        Me.lblColumnIdentifier.BackColor = System.Drawing.SystemColors.Window
        Me.lblColumnIdentifier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColumnIdentifier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblColumnIdentifier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColumnIdentifier.Location = New System.Drawing.Point(16, 9)
        Me.lblColumnIdentifier.Name = "lblColumnIdentifier"
        Me.lblColumnIdentifier.Size = New System.Drawing.Size(91, 13)
        Me.lblColumnIdentifier.SkipBackColorOverride = False
        Me.lblColumnIdentifier.SkipFontOverride = False
        Me.lblColumnIdentifier.SkipForeColorOverride = False
        Me.lblColumnIdentifier.TabIndex = 13
        Me.lblColumnIdentifier.Text = "Column Name      "
        Me.lblColumnIdentifier.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlDescription
        '
        Me.pnlDescription.BackColor = System.Drawing.SystemColors.Window
        Me.pnlDescription.Controls.Add(Me.lblDescription)
        Me.pnlDescription.Controls.Add(Me.txtDescription)
        Me.pnlDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlDescription.Location = New System.Drawing.Point(0, 2)
        Me.pnlDescription.Name = "pnlDescription"
        Me.pnlDescription.Size = New System.Drawing.Size(338, 29)
        Me.pnlDescription.SkipBackColorOverride = False
        Me.pnlDescription.SkipForeColorOverride = False
        Me.pnlDescription.TabIndex = 24
        '
        'pnlListViewNColumnId
        '
        Me.pnlListViewNColumnId.BackColor = System.Drawing.SystemColors.Window
        Me.pnlListViewNColumnId.Controls.Add(Me.chkColumnId)
        Me.pnlListViewNColumnId.Controls.Add(Me.chkIsListView)
        Me.pnlListViewNColumnId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlListViewNColumnId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlListViewNColumnId.Location = New System.Drawing.Point(0, 225)
        Me.pnlListViewNColumnId.Name = "pnlListViewNColumnId"
        Me.pnlListViewNColumnId.Size = New System.Drawing.Size(338, 58)
        Me.pnlListViewNColumnId.SkipBackColorOverride = False
        Me.pnlListViewNColumnId.SkipForeColorOverride = False
        Me.pnlListViewNColumnId.TabIndex = 25
        Me.pnlListViewNColumnId.Visible = False
        '
        'chkColumnId
        '
        Me.chkColumnId.BackColor = System.Drawing.SystemColors.Window
        Me.chkColumnId.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkColumnId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkColumnId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkColumnId.Location = New System.Drawing.Point(8, 31)
        Me.chkColumnId.Name = "chkColumnId"
        Me.chkColumnId.Size = New System.Drawing.Size(152, 21)
        Me.chkColumnId.SkipBackColorOverride = False
        Me.chkColumnId.SkipFontOverride = False
        Me.chkColumnId.SkipForeColorOverride = False
        Me.chkColumnId.TabIndex = 4
        Me.chkColumnId.Text = "Column Id"
        Me.chkColumnId.UseVisualStyleBackColor = False
        Me.chkColumnId.Visible = False
        '
        'chkIsListView
        '
        Me.chkIsListView.BackColor = System.Drawing.SystemColors.Window
        Me.chkIsListView.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsListView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkIsListView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIsListView.Location = New System.Drawing.Point(8, 5)
        Me.chkIsListView.Name = "chkIsListView"
        Me.chkIsListView.Size = New System.Drawing.Size(152, 21)
        Me.chkIsListView.SkipBackColorOverride = False
        Me.chkIsListView.SkipFontOverride = False
        Me.chkIsListView.SkipForeColorOverride = False
        Me.chkIsListView.TabIndex = 3
        Me.chkIsListView.Text = "Is List View"
        Me.chkIsListView.UseVisualStyleBackColor = False
        Me.chkIsListView.Visible = False
        '
        'ColorSettingInfoTemp
        '
        Me.Controls.Add(Me.pnlListViewNColumnId)
        Me.Controls.Add(Me.pnlDescription)
        Me.Controls.Add(Me.pnlSettingNPriority)
        Me.Controls.Add(Me.pnlForeColor)
        Me.Controls.Add(Me.pnlBackColor)
        Me.Controls.Add(Me.pnlFont)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "ColorSettingInfoTemp"
        Me.Size = New System.Drawing.Size(338, 284)
        Me.pnlFont.ResumeLayout(False)
        Me.pnlFont.PerformLayout()
        Me.pnlBackColor.ResumeLayout(False)
        Me.pnlBackColor.PerformLayout()
        Me.pnlForeColor.ResumeLayout(False)
        Me.pnlForeColor.PerformLayout()
        Me.pnlSettingNPriority.ResumeLayout(False)
        Me.pnlSettingNPriority.PerformLayout()
        Me.pnlDescription.ResumeLayout(False)
        Me.pnlDescription.PerformLayout()
        Me.pnlListViewNColumnId.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cboColumnIdentifier As GUI.cmpCombobox
    Friend WithEvents llblDelete As System.Windows.Forms.LinkLabel
    Friend WithEvents fdlngFontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents lblDescription As GUI.cmpLabel
    Friend WithEvents pnlFont As GUI.cmpPanel
    Friend WithEvents lblParameterFont As GUI.cmpLabel
    Friend WithEvents lblFont As System.Windows.Forms.Label
    Friend WithEvents lblBackgroundColor As GUI.cmpLabel
    Friend WithEvents txtDescription As GUI.cmpTextbox
    Friend WithEvents pnlBackColor As GUI.cmpPanel
    Friend WithEvents lblBackColor As System.Windows.Forms.Label
    Friend WithEvents cdlgBackColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents cdlgForeColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents pnlForeColor As GUI.cmpPanel
    Friend WithEvents lblForeGrounColor As GUI.cmpLabel
    Friend WithEvents lblForeColor As System.Windows.Forms.Label
    Friend WithEvents cboPriority As GUI.cmpCombobox
    Friend WithEvents lblPriority As GUI.cmpLabel
    Friend WithEvents txtComparisonValue As GUI.cmpTextbox
    Friend WithEvents lblCompareValues As GUI.cmpLabel
    Friend WithEvents cboCompareCondition As GUI.cmpCombobox
    Friend WithEvents lblCompareValue As GUI.cmpLabel
    Friend WithEvents lblColumnIdentifier As GUI.cmpLabel
    Friend WithEvents pnlSettingNPriority As GUI.cmpPanel
    Friend WithEvents pnlDescription As GUI.cmpPanel
    Friend WithEvents pnlListViewNColumnId As GUI.cmpPanel
    Friend WithEvents chkColumnId As GUI.cmpCheckbox
    Friend WithEvents chkIsListView As GUI.cmpCheckbox
End Class
