<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddDMatAccountNumber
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New GUI.cmpGroupBox(Me.components)
        Me.btnDelete = New GUI.cmpButton(Me.components)
        Me.btnEDIT = New GUI.cmpButton(Me.components)
        Me.btnADD = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.ctlBackOfficeIdControl = New LoginBackOfficeIdControl.BackOffice()
        Me.lblUser = New GUI.cmpLabel(Me.components)
        Me.grpAdd = New System.Windows.Forms.GroupBox()
        Me.btnEditAccountNo = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.lblAccountNumber = New GUI.cmpLabel(Me.components)
        Me.txtAccountNumber = New GUI.cmpTextbox(Me.components)
        Me.btnAddAccountNo = New GUI.cmpButton(Me.components)
        Me.lstListView = New InheritedList.InheritedList()
        Me.GroupBox1.SuspendLayout()
        Me.grpAdd.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.btnDelete)
        Me.GroupBox1.Controls.Add(Me.btnEDIT)
        Me.GroupBox1.Controls.Add(Me.btnADD)
        Me.GroupBox1.Controls.Add(Me.btnClose)
        Me.GroupBox1.Controls.Add(Me.btnRefresh)
        Me.GroupBox1.Controls.Add(Me.ctlBackOfficeIdControl)
        Me.GroupBox1.Controls.Add(Me.lblUser)
        Me.GroupBox1.Controls.Add(Me.grpAdd)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(736, 80)
        Me.GroupBox1.SkipBackColorOverride = False
        Me.GroupBox1.SkipFontOverride = False
        Me.GroupBox1.SkipForeColorOverride = False
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.ChangeBackGroundImageAtRunTime = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.Location = New System.Drawing.Point(640, 48)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.OverrideForeColor = False
        Me.btnDelete.Size = New System.Drawing.Size(77, 23)
        Me.btnDelete.TabIndex = 6
        Me.btnDelete.Text = "Delete"
        '
        'btnEDIT
        '
        Me.btnEDIT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEDIT.ChangeBackGroundImageAtRunTime = False
        Me.btnEDIT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEDIT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEDIT.Location = New System.Drawing.Point(552, 48)
        Me.btnEDIT.Name = "btnEDIT"
        Me.btnEDIT.OverrideForeColor = False
        Me.btnEDIT.Size = New System.Drawing.Size(77, 23)
        Me.btnEDIT.TabIndex = 5
        Me.btnEDIT.Text = "Edit"
        '
        'btnADD
        '
        Me.btnADD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnADD.ChangeBackGroundImageAtRunTime = False
        Me.btnADD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnADD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnADD.Location = New System.Drawing.Point(464, 48)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.OverrideForeColor = False
        Me.btnADD.Size = New System.Drawing.Size(77, 23)
        Me.btnADD.TabIndex = 4
        Me.btnADD.Text = "ADD"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(640, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(77, 23)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(552, 16)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(77, 23)
        Me.btnRefresh.TabIndex = 2
        Me.btnRefresh.Text = "Refresh"
        '
        'ctlBackOfficeIdControl
        '
        Me.ctlBackOfficeIdControl.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOfficeIdControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOfficeIdControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOfficeIdControl.Location = New System.Drawing.Point(109, 16)
        Me.ctlBackOfficeIdControl.LoginDetails = Nothing
        Me.ctlBackOfficeIdControl.Name = "ctlBackOfficeIdControl"
        Me.ctlBackOfficeIdControl.ShowAccountPrefix = False
        Me.ctlBackOfficeIdControl.Size = New System.Drawing.Size(152, 20)
        Me.ctlBackOfficeIdControl.SkipOverride = False
        Me.ctlBackOfficeIdControl.TabIndex = 1
        Me.ctlBackOfficeIdControl.UserId = 0
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.BackColor = System.Drawing.SystemColors.Control
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUser.Location = New System.Drawing.Point(16, 18)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(28, 16)
        Me.lblUser.SkipBackColorOverride = False
        Me.lblUser.SkipFontOverride = False
        Me.lblUser.SkipForeColorOverride = False
        Me.lblUser.TabIndex = 0
        Me.lblUser.Text = "User"
        '
        'grpAdd
        '
        Me.grpAdd.Controls.Add(Me.btnEditAccountNo)
        Me.grpAdd.Controls.Add(Me.btnCancel)
        Me.grpAdd.Controls.Add(Me.lblAccountNumber)
        Me.grpAdd.Controls.Add(Me.txtAccountNumber)
        Me.grpAdd.Controls.Add(Me.btnAddAccountNo)
        Me.grpAdd.Location = New System.Drawing.Point(8, 41)
        Me.grpAdd.Name = "grpAdd"
        Me.grpAdd.Size = New System.Drawing.Size(444, 32)
        Me.grpAdd.TabIndex = 10
        Me.grpAdd.TabStop = False
        Me.grpAdd.Visible = False
        '
        'btnEditAccountNo
        '
        Me.btnEditAccountNo.ChangeBackGroundImageAtRunTime = False
        Me.btnEditAccountNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditAccountNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEditAccountNo.Location = New System.Drawing.Point(265, 6)
        Me.btnEditAccountNo.Name = "btnEditAccountNo"
        Me.btnEditAccountNo.OverrideForeColor = False
        Me.btnEditAccountNo.Size = New System.Drawing.Size(77, 23)
        Me.btnEditAccountNo.TabIndex = 13
        Me.btnEditAccountNo.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(352, 7)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(77, 23)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        '
        'lblAccountNumber
        '
        Me.lblAccountNumber.AutoSize = True
        Me.lblAccountNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccountNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAccountNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAccountNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAccountNumber.Location = New System.Drawing.Point(9, 8)
        Me.lblAccountNumber.Name = "lblAccountNumber"
        Me.lblAccountNumber.Size = New System.Drawing.Size(88, 16)
        Me.lblAccountNumber.SkipBackColorOverride = False
        Me.lblAccountNumber.SkipFontOverride = False
        Me.lblAccountNumber.SkipForeColorOverride = False
        Me.lblAccountNumber.TabIndex = 11
        Me.lblAccountNumber.Text = "Account Number"
        '
        'txtAccountNumber
        '
        Me.txtAccountNumber.BackColor = System.Drawing.Color.White
        Me.txtAccountNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAccountNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtAccountNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAccountNumber.Location = New System.Drawing.Point(102, 8)
        Me.txtAccountNumber.MaxLength = 16
        Me.txtAccountNumber.Name = "txtAccountNumber"
        Me.txtAccountNumber.Size = New System.Drawing.Size(152, 20)
        Me.txtAccountNumber.TabIndex = 10
        Me.txtAccountNumber.Text = ""
        '
        'btnAddAccountNo
        '
        Me.btnAddAccountNo.ChangeBackGroundImageAtRunTime = False
        Me.btnAddAccountNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddAccountNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddAccountNo.Location = New System.Drawing.Point(265, 6)
        Me.btnAddAccountNo.Name = "btnAddAccountNo"
        Me.btnAddAccountNo.OverrideForeColor = False
        Me.btnAddAccountNo.Size = New System.Drawing.Size(77, 23)
        Me.btnAddAccountNo.TabIndex = 11
        Me.btnAddAccountNo.Text = "Save"
        '
        'lstListView
        '
        Me.lstListView.AllowColumnReorder = True
        Me.lstListView.AllowTextFileSaveOption = False
        Me.lstListView.AutoAdjustSize = False
        Me.lstListView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lstListView.CheckBoxes = True
        Me.lstListView.DisableRightClick = False
        Me.lstListView.Dock = System.Windows.Forms.DockStyle.Top
        Me.lstListView.FetchNSaveToZALRORO = False
        Me.lstListView.ForeColor = System.Drawing.Color.Black
        Me.lstListView.FullRowSelect = True
        Me.lstListView.GridLines = True
        Me.lstListView.HideSelection = False
        Me.lstListView.Location = New System.Drawing.Point(0, 99)
        Me.lstListView.Name = "lstListView"
        Me.lstListView.SaveCheckBoxColumn = False
        Me.lstListView.ScreenId = Nothing
        Me.lstListView.ShowGetColumnsWidth = False
        Me.lstListView.ShowSaveSettings = True
        Me.lstListView.ShowSaveToTextFile = True
        Me.lstListView.ShowSelectColumns = True
        Me.lstListView.Size = New System.Drawing.Size(736, 384)
        Me.lstListView.TabIndex = 3
        Me.lstListView.TotalIncluded = False
        Me.lstListView.View = System.Windows.Forms.View.Details
        '
        'frmAddDMatAccountNumber
        '
        Me.AcceptButton = Me.btnRefresh
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(736, 485)
        Me.Controls.Add(Me.lstListView)
        Me.Controls.Add(Me.GroupBox1)
        Me.MyText = "Add DMAT Account Number"
        Me.Name = "frmAddDMatAccountNumber"
        Me.Text = "Add DMAT Account Number"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.lstListView, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpAdd.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblUser As GUI.cmpLabel
    Friend WithEvents ctlBackOfficeIdControl As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnADD As GUI.cmpButton
    Friend WithEvents btnEDIT As GUI.cmpButton
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents GroupBox1 As GUI.cmpGroupBox
    Friend WithEvents lstListView As InheritedList.InheritedList
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents lblAccountNumber As GUI.cmpLabel
    Friend WithEvents txtAccountNumber As GUI.cmpTextbox
    Friend WithEvents grpAdd As System.Windows.Forms.GroupBox
    Friend WithEvents btnAddAccountNo As GUI.cmpButton
    Friend WithEvents btnEditAccountNo As GUI.cmpButton
End Class
