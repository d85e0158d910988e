<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMTMBlockedUser
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents GroupBox1 As GUI.cmpGroupBox
    Friend WithEvents Panel1 As GUI.cmpPanel
    Friend WithEvents btnBlockedUsers As GUI.cmpButton
    Friend WithEvents btnOpenPosition As GUI.cmpButton
    Friend WithEvents btnSquareOff As GUI.cmpButton
    Friend WithEvents btnUnblock As GUI.cmpButton
    Friend WithEvents SquareOffSelectedDisableTimer As System.Windows.Forms.Timer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        ctlInheritedList = New InheritedList.InheritedList()
        GroupBox1 = New GUI.cmpGroupBox(components)
        Panel1 = New GUI.cmpPanel(components)
        btnOpenPosition = New GUI.cmpButton(components)
        btnBlockedUsers = New GUI.cmpButton(components)
        btnUnblock = New GUI.cmpButton(components)
        btnSquareOff = New GUI.cmpButton(components)
        GroupBox1.SuspendLayout()
        Panel1.SuspendLayout()
        SuspendLayout()
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.CheckBoxes = True
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(3, 48)
        Me.ctlInheritedList.MultiSelect = True
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = Nothing
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(600, 600)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 0
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'GroupBox1
        '
        GroupBox1.BackColor = System.Drawing.SystemColors.Control
        GroupBox1.Controls.Add(ctlInheritedList)
        GroupBox1.Controls.Add(Panel1)
        GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        GroupBox1.Location = New System.Drawing.Point(0, 0)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New System.Drawing.Size(600, 600)
        GroupBox1.SkipBackColorOverride = False
        GroupBox1.SkipFontOverride = False
        GroupBox1.SkipForeColorOverride = False
        GroupBox1.TabIndex = 0
        GroupBox1.TabStop = False
        '
        'Panel1
        '
        Panel1.BackColor = System.Drawing.SystemColors.Control
        Panel1.Controls.Add(btnSquareOff)
        Panel1.Controls.Add(btnOpenPosition)
        Panel1.Controls.Add(btnBlockedUsers)
        Panel1.Controls.Add(btnUnblock)
        Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Panel1.Location = New System.Drawing.Point(3, 16)
        Panel1.Name = "Panel1"
        Panel1.Size = New System.Drawing.Size(420, 32)
        Panel1.SkipBackColorOverride = False
        Panel1.SkipForeColorOverride = False
        Panel1.TabIndex = 7
        '
        'btnOpenPosition
        '
        btnOpenPosition.ChangeBackGroundImageAtRunTime = False
        btnOpenPosition.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnOpenPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        btnOpenPosition.Location = New System.Drawing.Point(217, 0)
        btnOpenPosition.Name = "btnOpenPosition"
        btnOpenPosition.OverrideForeColor = False
        btnOpenPosition.Size = New System.Drawing.Size(85, 23)
        btnOpenPosition.TabIndex = 2
        btnOpenPosition.Text = "OpenPosition"
        '
        'btnBlockedUsers
        '
        btnBlockedUsers.ChangeBackGroundImageAtRunTime = False
        btnBlockedUsers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnBlockedUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        btnBlockedUsers.Location = New System.Drawing.Point(3, 0)
        btnBlockedUsers.Name = "btnBlockedUsers"
        btnBlockedUsers.OverrideForeColor = False
        btnBlockedUsers.Size = New System.Drawing.Size(120, 23)
        btnBlockedUsers.TabIndex = 0
        btnBlockedUsers.Text = "View Blocked Users"
        '
        'btnUnblock
        '
        btnUnblock.ChangeBackGroundImageAtRunTime = False
        btnUnblock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnUnblock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        btnUnblock.Location = New System.Drawing.Point(123, 0)
        btnUnblock.Name = "btnUnblock"
        btnUnblock.OverrideForeColor = False
        btnUnblock.Size = New System.Drawing.Size(94, 23)
        btnUnblock.TabIndex = 1
        btnUnblock.Text = "UnBlock Users"
        '
        'btnSquareOff
        '
        btnSquareOff.ChangeBackGroundImageAtRunTime = False
        btnSquareOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnSquareOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        btnSquareOff.Location = New System.Drawing.Point(302, 0)
        btnSquareOff.Name = "btnSquareOff"
        btnSquareOff.OverrideForeColor = False
        btnSquareOff.Size = New System.Drawing.Size(85, 23)
        btnSquareOff.TabIndex = 3
        btnSquareOff.Text = "SquareOff"
        '
        'FrmMTMBlockedUser
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(600, 600)
        Me.Controls.Add(GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "MTM Blocked User"
        Me.Name = "FrmMTMBlockedUser"
        Me.Text = "MTM Blocked User"
        Me.Controls.SetChildIndex(GroupBox1, 0)
        GroupBox1.ResumeLayout(False)
        Panel1.ResumeLayout(False)
        ResumeLayout(False)

    End Sub

End Class
