Partial Class frmFormMaster
    Inherits GUI.cmpForm

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.dispose(disposing)
    End Sub
    Friend WithEvents txtNewShortcutKey As GUI.cmpTextbox
    Friend WithEvents lblNewShortCut As GUI.cmpLabel
    Friend WithEvents txtCurrentKey As GUI.cmpTextbox
    Friend WithEvents lblCurrentKey As GUI.cmpLabel
    Friend WithEvents lstFormKeyMapping As System.Windows.Forms.ListBox
    Friend WithEvents lblFormKeyMapping As GUI.cmpLabel
    Friend WithEvents lstFormMaster As System.Windows.Forms.ListBox
    Friend WithEvents lblFormMaster As GUI.cmpLabel
    Friend WithEvents pnlFormKeyMapping As GUI.cmpPanel
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnAssign As GUI.cmpButton
    Friend WithEvents btnRemove As GUI.cmpButton
    Friend WithEvents ttpKeyMapping As System.Windows.Forms.ToolTip
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlFormKeyMapping = New GUI.cmpPanel(Me.components)
        Me.btnRemove = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnAssign = New GUI.cmpButton(Me.components)
        Me.txtNewShortcutKey = New GUI.cmpTextbox(Me.components)
        Me.lblNewShortCut = New GUI.cmpLabel(Me.components)
        Me.txtCurrentKey = New GUI.cmpTextbox(Me.components)
        Me.lblCurrentKey = New GUI.cmpLabel(Me.components)
        Me.lstFormKeyMapping = New System.Windows.Forms.ListBox
        Me.lblFormKeyMapping = New GUI.cmpLabel(Me.components)
        Me.lstFormMaster = New System.Windows.Forms.ListBox
        Me.lblFormMaster = New GUI.cmpLabel(Me.components)
        Me.ttpKeyMapping = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlFormKeyMapping.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFormKeyMapping
        '
        Me.pnlFormKeyMapping.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFormKeyMapping.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlFormKeyMapping.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFormKeyMapping.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFormKeyMapping.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFormKeyMapping.Location = New System.Drawing.Point(0, 0)
        Me.pnlFormKeyMapping.Name = "pnlFormKeyMapping"
        Me.pnlFormKeyMapping.Size = New System.Drawing.Size(462, 313)
        Me.pnlFormKeyMapping.SkipBackColorOverride = False
        Me.pnlFormKeyMapping.SkipForeColorOverride = False
        Me.pnlFormKeyMapping.TabIndex = 12
        '
        'btnRemove
        '
        Me.btnRemove.ChangeBackGroundImageAtRunTime = False
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemove.Location = New System.Drawing.Point(78, 3)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.OverrideForeColor = False
        Me.btnRemove.Size = New System.Drawing.Size(68, 24)
        Me.btnRemove.TabIndex = 6
        Me.btnRemove.Text = "Remove"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(153, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(69, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Close"
        '
        'btnAssign
        '
        Me.btnAssign.ChangeBackGroundImageAtRunTime = False
        Me.btnAssign.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAssign.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAssign.Location = New System.Drawing.Point(3, 3)
        Me.btnAssign.Name = "btnAssign"
        Me.btnAssign.OverrideForeColor = False
        Me.btnAssign.Size = New System.Drawing.Size(68, 24)
        Me.btnAssign.TabIndex = 5
        Me.btnAssign.Text = "Assign"
        '
        'txtNewShortcutKey
        '
        Me.txtNewShortcutKey.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtNewShortcutKey.BackColor = System.Drawing.Color.White
        Me.txtNewShortcutKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewShortcutKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNewShortcutKey.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNewShortcutKey.Location = New System.Drawing.Point(234, 258)
        Me.txtNewShortcutKey.Name = "txtNewShortcutKey"
        Me.txtNewShortcutKey.Size = New System.Drawing.Size(160, 20)
        Me.txtNewShortcutKey.TabIndex = 4
        '
        'lblNewShortCut
        '
        Me.lblNewShortCut.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNewShortCut.AutoSize = True
        Me.lblNewShortCut.BackColor = System.Drawing.SystemColors.Control
        Me.lblNewShortCut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNewShortCut.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewShortCut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNewShortCut.Location = New System.Drawing.Point(234, 231)
        Me.lblNewShortCut.Name = "lblNewShortCut"
        Me.lblNewShortCut.Size = New System.Drawing.Size(144, 13)
        Me.lblNewShortCut.SkipBackColorOverride = False
        Me.lblNewShortCut.SkipFontOverride = True
        Me.lblNewShortCut.SkipForeColorOverride = False
        Me.lblNewShortCut.TabIndex = 14
        Me.lblNewShortCut.Text = "Press New Shortcut Key"
        '
        'txtCurrentKey
        '
        Me.txtCurrentKey.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCurrentKey.BackColor = System.Drawing.Color.White
        Me.txtCurrentKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCurrentKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCurrentKey.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCurrentKey.Location = New System.Drawing.Point(3, 256)
        Me.txtCurrentKey.Name = "txtCurrentKey"
        Me.txtCurrentKey.ReadOnly = True
        Me.txtCurrentKey.Size = New System.Drawing.Size(160, 20)
        Me.txtCurrentKey.TabIndex = 3
        '
        'lblCurrentKey
        '
        Me.lblCurrentKey.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCurrentKey.AutoSize = True
        Me.lblCurrentKey.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurrentKey.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurrentKey.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentKey.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrentKey.Location = New System.Drawing.Point(3, 231)
        Me.lblCurrentKey.Name = "lblCurrentKey"
        Me.lblCurrentKey.Size = New System.Drawing.Size(73, 13)
        Me.lblCurrentKey.SkipBackColorOverride = False
        Me.lblCurrentKey.SkipFontOverride = True
        Me.lblCurrentKey.SkipForeColorOverride = False
        Me.lblCurrentKey.TabIndex = 12
        Me.lblCurrentKey.Text = "Current Key"
        '
        'lstFormKeyMapping
        '
        Me.lstFormKeyMapping.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFormKeyMapping.Location = New System.Drawing.Point(234, 33)
        Me.lstFormKeyMapping.Name = "lstFormKeyMapping"
        Me.lstFormKeyMapping.Size = New System.Drawing.Size(225, 187)
        Me.lstFormKeyMapping.TabIndex = 2
        '
        'lblFormKeyMapping
        '
        Me.lblFormKeyMapping.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFormKeyMapping.AutoSize = True
        Me.lblFormKeyMapping.BackColor = System.Drawing.SystemColors.Control
        Me.lblFormKeyMapping.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFormKeyMapping.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormKeyMapping.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormKeyMapping.Location = New System.Drawing.Point(234, 8)
        Me.lblFormKeyMapping.Name = "lblFormKeyMapping"
        Me.lblFormKeyMapping.Size = New System.Drawing.Size(88, 13)
        Me.lblFormKeyMapping.SkipBackColorOverride = False
        Me.lblFormKeyMapping.SkipFontOverride = True
        Me.lblFormKeyMapping.SkipForeColorOverride = False
        Me.lblFormKeyMapping.TabIndex = 10
        Me.lblFormKeyMapping.Text = "List of Actions"
        '
        'lstFormMaster
        '
        Me.lstFormMaster.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFormMaster.Location = New System.Drawing.Point(3, 33)
        Me.lstFormMaster.Name = "lstFormMaster"
        Me.lstFormMaster.Size = New System.Drawing.Size(225, 187)
        Me.lstFormMaster.TabIndex = 1
        '
        'lblFormMaster
        '
        Me.lblFormMaster.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFormMaster.AutoSize = True
        Me.lblFormMaster.BackColor = System.Drawing.SystemColors.Control
        Me.lblFormMaster.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFormMaster.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormMaster.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormMaster.Location = New System.Drawing.Point(3, 8)
        Me.lblFormMaster.Name = "lblFormMaster"
        Me.lblFormMaster.Size = New System.Drawing.Size(79, 13)
        Me.lblFormMaster.SkipBackColorOverride = False
        Me.lblFormMaster.SkipFontOverride = True
        Me.lblFormMaster.SkipForeColorOverride = False
        Me.lblFormMaster.TabIndex = 8
        Me.lblFormMaster.Text = "List of Forms"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblFormMaster, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFormKeyMapping, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lstFormMaster, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstFormKeyMapping, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNewShortcutKey, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCurrentKey, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCurrentKey, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNewShortCut, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(462, 313)
        Me.TableLayoutPanel1.TabIndex = 15
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnAssign, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnCancel, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnRemove, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(234, 280)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(225, 30)
        Me.TableLayoutPanel2.TabIndex = 15
        '
        'frmFormMaster
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(462, 335)
        Me.Controls.Add(Me.pnlFormKeyMapping)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Form Key Mapping"
        Me.Name = "frmFormMaster"
        Me.Text = "Form Key Mapping"
        Me.Controls.SetChildIndex(Me.pnlFormKeyMapping, 0)
        Me.pnlFormKeyMapping.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
