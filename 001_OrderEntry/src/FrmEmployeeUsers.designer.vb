Partial Class frmEmployeeUsers
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents txtUser As GUI.cmpTextbox
    Friend WithEvents btnUserFind As GUI.cmpButton
    Friend WithEvents btnEmployeeFind As GUI.cmpButton
    Friend WithEvents txtEmployee As GUI.cmpTextbox
    Friend WithEvents lstEmployees As System.Windows.Forms.ListBox
    Friend WithEvents btnSubUsersFind As GUI.cmpButton
    Friend WithEvents txtSubUser As GUI.cmpTextbox
    Friend WithEvents lstUsers As System.Windows.Forms.ListBox
    Friend WithEvents lstSubUsers As System.Windows.Forms.ListBox
    Friend WithEvents btnBack As GUI.cmpButton
    Friend WithEvents btnRemove As GUI.cmpButton
    Friend WithEvents btnRemoveUser As GUI.cmpButton
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents lstRemoveSubUsers As System.Windows.Forms.ListBox
    Friend WithEvents lstrAddUser As System.Windows.Forms.ListBox
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents GroupBox1 As GUI.cmpGroupBox
    Friend WithEvents GroupBox2 As GUI.cmpGroupBox
    Friend WithEvents rbEmployeeBackOfficeID As GUI.cmpRadioButton
    Friend WithEvents rbEmployeeLoginId As GUI.cmpRadioButton
    Friend WithEvents rbSubUserBackOfficeID As GUI.cmpRadioButton
    Friend WithEvents rbSubUserLoginID As GUI.cmpRadioButton
    Friend WithEvents rbEmployeeFirstName As GUI.cmpRadioButton
    Friend WithEvents rbSubUserFirstName As GUI.cmpRadioButton
    Friend WithEvents rbSubUserOwnerId As GUI.cmpRadioButton
    Friend WithEvents GroupBox3 As GUI.cmpGroupBox
    Friend WithEvents rbUserOwnerId As GUI.cmpRadioButton
    Friend WithEvents rbUserFirstName As GUI.cmpRadioButton
    Friend WithEvents rbUserBackOfficeId As GUI.cmpRadioButton
    Friend WithEvents rbUserLoginID As GUI.cmpRadioButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents GroupBox4 As GUI.cmpGroupBox
    Friend WithEvents GroupBox5 As GUI.cmpGroupBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtUser = New GUI.cmpTextbox(components)
        Me.btnUserFind = New GUI.cmpButton(components)
        Me.btnBack = New GUI.cmpButton(components)
        Me.btnRemove = New GUI.cmpButton(components)
        Me.btnRemoveUser = New GUI.cmpButton(components)
        Me.btnAdd = New GUI.cmpButton(components)
        Me.btnSave = New GUI.cmpButton(components)
        Me.btnEmployeeFind = New GUI.cmpButton(components)
        Me.txtEmployee = New GUI.cmpTextbox(components)
        Me.btnSubUsersFind = New GUI.cmpButton(components)
        Me.txtSubUser = New GUI.cmpTextbox(components)
        Me.lstEmployees = New System.Windows.Forms.ListBox
        Me.lstSubUsers = New System.Windows.Forms.ListBox
        Me.lstUsers = New System.Windows.Forms.ListBox
        Me.lstRemoveSubUsers = New System.Windows.Forms.ListBox
        Me.lstrAddUser = New System.Windows.Forms.ListBox
        Me.GroupBox1 = New GUI.cmpGroupBox(components)
        Me.rbEmployeeFirstName = New GUI.cmpRadioButton(components)
        Me.rbEmployeeBackOfficeID = New GUI.cmpRadioButton(components)
        Me.rbEmployeeLoginId = New GUI.cmpRadioButton(components)
        Me.GroupBox2 = New GUI.cmpGroupBox(components)
        Me.rbSubUserOwnerId = New GUI.cmpRadioButton(components)
        Me.rbSubUserFirstName = New GUI.cmpRadioButton(components)
        Me.rbSubUserBackOfficeID = New GUI.cmpRadioButton(components)
        Me.rbSubUserLoginID = New GUI.cmpRadioButton(components)
        Me.GroupBox3 = New GUI.cmpGroupBox(components)
        Me.rbUserOwnerId = New GUI.cmpRadioButton(components)
        Me.rbUserFirstName = New GUI.cmpRadioButton(components)
        Me.rbUserBackOfficeId = New GUI.cmpRadioButton(components)
        Me.rbUserLoginID = New GUI.cmpRadioButton(components)
        Me.btnClose = New GUI.cmpButton(components)
        Me.GroupBox4 = New GUI.cmpGroupBox(components)
        Me.GroupBox5 = New GUI.cmpGroupBox(components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtUser
        '
        Me.txtUser.BackColor = System.Drawing.Color.White
        Me.txtUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUser.Location = New System.Drawing.Point(698, 11)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(112, 20)
        Me.txtUser.TabIndex = 8
        Me.txtUser.Text = ""
        '
        'btnUserFind
        '
        Me.btnUserFind.ChangeBackGroundImageAtRunTime = False
        Me.btnUserFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUserFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnUserFind.Location = New System.Drawing.Point(818, 8)
        Me.btnUserFind.Name = "btnUserFind"
        Me.btnUserFind.OverrideForeColor = False
        Me.btnUserFind.Size = New System.Drawing.Size(64, 24)
        Me.btnUserFind.TabIndex = 11
        Me.btnUserFind.Text = "Find"
        '
        'btnBack
        '
        Me.btnBack.ChangeBackGroundImageAtRunTime = False
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnBack.Location = New System.Drawing.Point(382, 172)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.OverrideForeColor = False
        Me.btnBack.Size = New System.Drawing.Size(64, 24)
        Me.btnBack.TabIndex = 13
        Me.btnBack.Text = "< Back"
        '
        'btnRemove
        '
        Me.btnRemove.ChangeBackGroundImageAtRunTime = False
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemove.Location = New System.Drawing.Point(381, 140)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.OverrideForeColor = False
        Me.btnRemove.Size = New System.Drawing.Size(66, 24)
        Me.btnRemove.TabIndex = 12
        Me.btnRemove.Text = "Remove >"
        '
        'btnRemoveUser
        '
        Me.btnRemoveUser.ChangeBackGroundImageAtRunTime = False
        Me.btnRemoveUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemoveUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemoveUser.Location = New System.Drawing.Point(630, 277)
        Me.btnRemoveUser.Name = "btnRemoveUser"
        Me.btnRemoveUser.OverrideForeColor = False
        Me.btnRemoveUser.Size = New System.Drawing.Size(66, 24)
        Me.btnRemoveUser.TabIndex = 15
        Me.btnRemoveUser.Text = "Remove >"
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(630, 245)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(66, 24)
        Me.btnAdd.TabIndex = 14
        Me.btnAdd.Text = "< Add"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(472, 364)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(64, 24)
        Me.btnSave.TabIndex = 16
        Me.btnSave.Text = "Save"
        '
        'btnEmployeeFind
        '
        Me.btnEmployeeFind.ChangeBackGroundImageAtRunTime = False
        Me.btnEmployeeFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEmployeeFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEmployeeFind.Location = New System.Drawing.Point(115, 9)
        Me.btnEmployeeFind.Name = "btnEmployeeFind"
        Me.btnEmployeeFind.OverrideForeColor = False
        Me.btnEmployeeFind.Size = New System.Drawing.Size(72, 24)
        Me.btnEmployeeFind.TabIndex = 2
        Me.btnEmployeeFind.Text = "Find"
        '
        'txtEmployee
        '
        Me.txtEmployee.BackColor = System.Drawing.Color.White
        Me.txtEmployee.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmployee.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtEmployee.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEmployee.Location = New System.Drawing.Point(3, 11)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.Size = New System.Drawing.Size(106, 20)
        Me.txtEmployee.TabIndex = 0
        Me.txtEmployee.Text = ""
        '
        'btnSubUsersFind
        '
        Me.btnSubUsersFind.ChangeBackGroundImageAtRunTime = False
        Me.btnSubUsersFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubUsersFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSubUsersFind.Location = New System.Drawing.Point(307, 9)
        Me.btnSubUsersFind.Name = "btnSubUsersFind"
        Me.btnSubUsersFind.OverrideForeColor = False
        Me.btnSubUsersFind.Size = New System.Drawing.Size(72, 24)
        Me.btnSubUsersFind.TabIndex = 7
        Me.btnSubUsersFind.Text = "Find"
        '
        'txtSubUser
        '
        Me.txtSubUser.BackColor = System.Drawing.Color.White
        Me.txtSubUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSubUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSubUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSubUser.Location = New System.Drawing.Point(195, 11)
        Me.txtSubUser.Name = "txtSubUser"
        Me.txtSubUser.Size = New System.Drawing.Size(106, 20)
        Me.txtSubUser.TabIndex = 4
        Me.txtSubUser.Text = ""
        '
        'lstEmployees
        '
        Me.lstEmployees.Location = New System.Drawing.Point(3, 109)
        Me.lstEmployees.Name = "lstEmployees"
        Me.lstEmployees.Size = New System.Drawing.Size(184, 238)
        Me.lstEmployees.TabIndex = 3
        '
        'lstSubUsers
        '
        Me.lstSubUsers.Location = New System.Drawing.Point(195, 109)
        Me.lstSubUsers.Name = "lstSubUsers"
        Me.lstSubUsers.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstSubUsers.Size = New System.Drawing.Size(184, 238)
        Me.lstSubUsers.TabIndex = 6
        '
        'lstUsers
        '
        Me.lstUsers.Location = New System.Drawing.Point(698, 109)
        Me.lstUsers.Name = "lstUsers"
        Me.lstUsers.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstUsers.Size = New System.Drawing.Size(184, 238)
        Me.lstUsers.TabIndex = 10
        '
        'lstRemoveSubUsers
        '
        Me.lstRemoveSubUsers.Location = New System.Drawing.Point(6, 16)
        Me.lstRemoveSubUsers.Name = "lstRemoveSubUsers"
        Me.lstRemoveSubUsers.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstRemoveSubUsers.Size = New System.Drawing.Size(168, 108)
        Me.lstRemoveSubUsers.TabIndex = 18
        '
        'lstrAddUser
        '
        Me.lstrAddUser.Location = New System.Drawing.Point(6, 16)
        Me.lstrAddUser.Name = "lstrAddUser"
        Me.lstrAddUser.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstrAddUser.Size = New System.Drawing.Size(168, 121)
        Me.lstrAddUser.TabIndex = 19
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.rbEmployeeFirstName)
        Me.GroupBox1.Controls.Add(Me.rbEmployeeBackOfficeID)
        Me.GroupBox1.Controls.Add(Me.rbEmployeeLoginId)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(3, 35)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(184, 64)
        Me.GroupBox1.SkipBackColorOverride = False
        Me.GroupBox1.SkipFontOverride = False
        Me.GroupBox1.SkipForeColorOverride = False
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search for  Employees"
        '
        'rbEmployeeFirstName
        '
        Me.rbEmployeeFirstName.BackColor = System.Drawing.SystemColors.Control
        Me.rbEmployeeFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbEmployeeFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbEmployeeFirstName.Location = New System.Drawing.Point(8, 40)
        Me.rbEmployeeFirstName.Name = "rbEmployeeFirstName"
        Me.rbEmployeeFirstName.Size = New System.Drawing.Size(80, 16)
        Me.rbEmployeeFirstName.SkipBackColorOverride = False
        Me.rbEmployeeFirstName.SkipFontOverride = False
        Me.rbEmployeeFirstName.SkipForeColorOverride = False
        Me.rbEmployeeFirstName.TabIndex = 2
        Me.rbEmployeeFirstName.Text = "FirstName"
        '
        'rbEmployeeBackOfficeID
        '
        Me.rbEmployeeBackOfficeID.BackColor = System.Drawing.SystemColors.Control
        Me.rbEmployeeBackOfficeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbEmployeeBackOfficeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbEmployeeBackOfficeID.Location = New System.Drawing.Point(88, 16)
        Me.rbEmployeeBackOfficeID.Name = "rbEmployeeBackOfficeID"
        Me.rbEmployeeBackOfficeID.Size = New System.Drawing.Size(94, 16)
        Me.rbEmployeeBackOfficeID.SkipBackColorOverride = False
        Me.rbEmployeeBackOfficeID.SkipFontOverride = False
        Me.rbEmployeeBackOfficeID.SkipForeColorOverride = False
        Me.rbEmployeeBackOfficeID.TabIndex = 1
        Me.rbEmployeeBackOfficeID.Text = "BackOfficeId"
        '
        'rbEmployeeLoginId
        '
        Me.rbEmployeeLoginId.BackColor = System.Drawing.SystemColors.Control
        Me.rbEmployeeLoginId.Checked = True
        Me.rbEmployeeLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbEmployeeLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbEmployeeLoginId.Location = New System.Drawing.Point(8, 16)
        Me.rbEmployeeLoginId.Name = "rbEmployeeLoginId"
        Me.rbEmployeeLoginId.Size = New System.Drawing.Size(72, 16)
        Me.rbEmployeeLoginId.SkipBackColorOverride = False
        Me.rbEmployeeLoginId.SkipFontOverride = False
        Me.rbEmployeeLoginId.SkipForeColorOverride = False
        Me.rbEmployeeLoginId.TabIndex = 0
        Me.rbEmployeeLoginId.TabStop = True
        Me.rbEmployeeLoginId.Text = "Login Id"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.rbSubUserOwnerId)
        Me.GroupBox2.Controls.Add(Me.rbSubUserFirstName)
        Me.GroupBox2.Controls.Add(Me.rbSubUserBackOfficeID)
        Me.GroupBox2.Controls.Add(Me.rbSubUserLoginID)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(195, 35)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(184, 64)
        Me.GroupBox2.SkipBackColorOverride = False
        Me.GroupBox2.SkipFontOverride = False
        Me.GroupBox2.SkipForeColorOverride = False
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Search for  Sub-Users"
        '
        'rbSubUserOwnerId
        '
        Me.rbSubUserOwnerId.BackColor = System.Drawing.SystemColors.Control
        Me.rbSubUserOwnerId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbSubUserOwnerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbSubUserOwnerId.Location = New System.Drawing.Point(86, 40)
        Me.rbSubUserOwnerId.Name = "rbSubUserOwnerId"
        Me.rbSubUserOwnerId.Size = New System.Drawing.Size(80, 16)
        Me.rbSubUserOwnerId.SkipBackColorOverride = False
        Me.rbSubUserOwnerId.SkipFontOverride = False
        Me.rbSubUserOwnerId.SkipForeColorOverride = False
        Me.rbSubUserOwnerId.TabIndex = 3
        Me.rbSubUserOwnerId.Text = "Owner Id"
        '
        'rbSubUserFirstName
        '
        Me.rbSubUserFirstName.BackColor = System.Drawing.SystemColors.Control
        Me.rbSubUserFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbSubUserFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbSubUserFirstName.Location = New System.Drawing.Point(8, 40)
        Me.rbSubUserFirstName.Name = "rbSubUserFirstName"
        Me.rbSubUserFirstName.Size = New System.Drawing.Size(80, 16)
        Me.rbSubUserFirstName.SkipBackColorOverride = False
        Me.rbSubUserFirstName.SkipFontOverride = False
        Me.rbSubUserFirstName.SkipForeColorOverride = False
        Me.rbSubUserFirstName.TabIndex = 2
        Me.rbSubUserFirstName.Text = "FirstName"
        '
        'rbSubUserBackOfficeID
        '
        Me.rbSubUserBackOfficeID.BackColor = System.Drawing.SystemColors.Control
        Me.rbSubUserBackOfficeID.Checked = True
        Me.rbSubUserBackOfficeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbSubUserBackOfficeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbSubUserBackOfficeID.Location = New System.Drawing.Point(86, 16)
        Me.rbSubUserBackOfficeID.Name = "rbSubUserBackOfficeID"
        Me.rbSubUserBackOfficeID.Size = New System.Drawing.Size(94, 16)
        Me.rbSubUserBackOfficeID.SkipBackColorOverride = False
        Me.rbSubUserBackOfficeID.SkipFontOverride = False
        Me.rbSubUserBackOfficeID.SkipForeColorOverride = False
        Me.rbSubUserBackOfficeID.TabIndex = 1
        Me.rbSubUserBackOfficeID.TabStop = True
        Me.rbSubUserBackOfficeID.Text = "BackOfficeId"
        '
        'rbSubUserLoginID
        '
        Me.rbSubUserLoginID.BackColor = System.Drawing.SystemColors.Control
        Me.rbSubUserLoginID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbSubUserLoginID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbSubUserLoginID.Location = New System.Drawing.Point(8, 16)
        Me.rbSubUserLoginID.Name = "rbSubUserLoginID"
        Me.rbSubUserLoginID.Size = New System.Drawing.Size(72, 16)
        Me.rbSubUserLoginID.SkipBackColorOverride = False
        Me.rbSubUserLoginID.SkipFontOverride = False
        Me.rbSubUserLoginID.SkipForeColorOverride = False
        Me.rbSubUserLoginID.TabIndex = 0
        Me.rbSubUserLoginID.Text = "LoginID"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.rbUserOwnerId)
        Me.GroupBox3.Controls.Add(Me.rbUserFirstName)
        Me.GroupBox3.Controls.Add(Me.rbUserBackOfficeId)
        Me.GroupBox3.Controls.Add(Me.rbUserLoginID)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(698, 35)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(184, 64)
        Me.GroupBox3.SkipBackColorOverride = False
        Me.GroupBox3.SkipFontOverride = False
        Me.GroupBox3.SkipForeColorOverride = False
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Search for  Users"
        '
        'rbUserOwnerId
        '
        Me.rbUserOwnerId.BackColor = System.Drawing.SystemColors.Control
        Me.rbUserOwnerId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbUserOwnerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbUserOwnerId.Location = New System.Drawing.Point(88, 40)
        Me.rbUserOwnerId.Name = "rbUserOwnerId"
        Me.rbUserOwnerId.Size = New System.Drawing.Size(80, 16)
        Me.rbUserOwnerId.SkipBackColorOverride = False
        Me.rbUserOwnerId.SkipFontOverride = False
        Me.rbUserOwnerId.SkipForeColorOverride = False
        Me.rbUserOwnerId.TabIndex = 3
        Me.rbUserOwnerId.Text = "Owner Id"
        '
        'rbUserFirstName
        '
        Me.rbUserFirstName.BackColor = System.Drawing.SystemColors.Control
        Me.rbUserFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbUserFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbUserFirstName.Location = New System.Drawing.Point(8, 40)
        Me.rbUserFirstName.Name = "rbUserFirstName"
        Me.rbUserFirstName.Size = New System.Drawing.Size(80, 16)
        Me.rbUserFirstName.SkipBackColorOverride = False
        Me.rbUserFirstName.SkipFontOverride = False
        Me.rbUserFirstName.SkipForeColorOverride = False
        Me.rbUserFirstName.TabIndex = 2
        Me.rbUserFirstName.Text = "FirstName"
        '
        'rbUserBackOfficeId
        '
        Me.rbUserBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.rbUserBackOfficeId.Checked = True
        Me.rbUserBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbUserBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbUserBackOfficeId.Location = New System.Drawing.Point(88, 16)
        Me.rbUserBackOfficeId.Name = "rbUserBackOfficeId"
        Me.rbUserBackOfficeId.Size = New System.Drawing.Size(94, 16)
        Me.rbUserBackOfficeId.SkipBackColorOverride = False
        Me.rbUserBackOfficeId.SkipFontOverride = False
        Me.rbUserBackOfficeId.SkipForeColorOverride = False
        Me.rbUserBackOfficeId.TabIndex = 1
        Me.rbUserBackOfficeId.TabStop = True
        Me.rbUserBackOfficeId.Text = "BackOfficeId"
        '
        'rbUserLoginID
        '
        Me.rbUserLoginID.BackColor = System.Drawing.SystemColors.Control
        Me.rbUserLoginID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbUserLoginID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbUserLoginID.Location = New System.Drawing.Point(8, 16)
        Me.rbUserLoginID.Name = "rbUserLoginID"
        Me.rbUserLoginID.Size = New System.Drawing.Size(74, 16)
        Me.rbUserLoginID.SkipBackColorOverride = False
        Me.rbUserLoginID.SkipFontOverride = False
        Me.rbUserLoginID.SkipForeColorOverride = False
        Me.rbUserLoginID.TabIndex = 0
        Me.rbUserLoginID.Text = "LoginID"
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(544, 364)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(64, 24)
        Me.btnClose.TabIndex = 17
        Me.btnClose.Text = "Close"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lstRemoveSubUsers)
        Me.GroupBox4.Location = New System.Drawing.Point(448, 58)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(180, 142)
        Me.GroupBox4.TabIndex = 20
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Removed Sub-Users"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lstrAddUser)
        Me.GroupBox5.Location = New System.Drawing.Point(448, 205)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(180, 158)
        Me.GroupBox5.TabIndex = 21
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Users to be Added"
        '
        'frmEmployeeUsers
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(856, 412)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lstUsers)
        Me.Controls.Add(Me.lstSubUsers)
        Me.Controls.Add(Me.lstEmployees)
        Me.Controls.Add(Me.btnSubUsersFind)
        Me.Controls.Add(Me.txtSubUser)
        Me.Controls.Add(Me.btnEmployeeFind)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnRemoveUser)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnUserFind)
        Me.Controls.Add(Me.txtUser)
        Me.MaximizeBox = False
        Me.MyText = "Employee Users"
        Me.Name = "frmEmployeeUsers"
        Me.Text = "Employee Users"
        Me.Controls.SetChildIndex(Me.txtUser, 0)
        Me.Controls.SetChildIndex(Me.btnUserFind, 0)
        Me.Controls.SetChildIndex(Me.btnRemove, 0)
        Me.Controls.SetChildIndex(Me.btnBack, 0)
        Me.Controls.SetChildIndex(Me.btnAdd, 0)
        Me.Controls.SetChildIndex(Me.btnRemoveUser, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.txtEmployee, 0)
        Me.Controls.SetChildIndex(Me.btnEmployeeFind, 0)
        Me.Controls.SetChildIndex(Me.txtSubUser, 0)
        Me.Controls.SetChildIndex(Me.btnSubUsersFind, 0)
        Me.Controls.SetChildIndex(Me.lstEmployees, 0)
        Me.Controls.SetChildIndex(Me.lstSubUsers, 0)
        Me.Controls.SetChildIndex(Me.lstUsers, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.GroupBox4, 0)
        Me.Controls.SetChildIndex(Me.GroupBox5, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
