<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserSearch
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
    Friend WithEvents cmdAdd As GUI.cmpButton
    Friend WithEvents cmdRemove As GUI.cmpButton
    Friend WithEvents lbxAdded As System.Windows.Forms.ListBox
    Friend WithEvents ctlFoundList As InheritedList.InheritedList
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents cmdCancel As GUI.cmpButton
    Friend WithEvents cmdDone As GUI.cmpButton
    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents txtBackOfficeId As GUI.cmpTextbox
    Friend WithEvents txtName As GUI.cmpTextbox
    Friend WithEvents txtLoginId As GUI.cmpTextbox
    Friend WithEvents txtId As GUI.cmpTextbox
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents lblName As GUI.cmpLabel
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents lblId As GUI.cmpLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdAdd = New GUI.cmpButton(Me.components)
        Me.cmdRemove = New GUI.cmpButton(Me.components)
        Me.lbxAdded = New System.Windows.Forms.ListBox()
        Me.ctlFoundList = New InheritedList.InheritedList()
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.cmdCancel = New GUI.cmpButton(Me.components)
        Me.cmdDone = New GUI.cmpButton(Me.components)
        Me.cmdFind = New GUI.cmpButton(Me.components)
        Me.txtBackOfficeId = New GUI.cmpTextbox(Me.components)
        Me.txtName = New GUI.cmpTextbox(Me.components)
        Me.txtLoginId = New GUI.cmpTextbox(Me.components)
        Me.txtId = New GUI.cmpTextbox(Me.components)
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.lblName = New GUI.cmpLabel(Me.components)
        Me.lblLoginId = New GUI.cmpLabel(Me.components)
        Me.lblId = New GUI.cmpLabel(Me.components)
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdAdd
        '
        Me.cmdAdd.ChangeBackGroundImageAtRunTime = False
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdAdd.Location = New System.Drawing.Point(600, 256)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.OverrideForeColor = False
        Me.cmdAdd.Size = New System.Drawing.Size(64, 20)
        Me.cmdAdd.TabIndex = 7
        Me.cmdAdd.Text = "&Add"
        '
        'cmdRemove
        '
        Me.cmdRemove.ChangeBackGroundImageAtRunTime = False
        Me.cmdRemove.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdRemove.Location = New System.Drawing.Point(528, 256)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.OverrideForeColor = False
        Me.cmdRemove.Size = New System.Drawing.Size(64, 20)
        Me.cmdRemove.TabIndex = 9
        Me.cmdRemove.Text = "&Remove"
        '
        'lbxAdded
        '
        Me.lbxAdded.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbxAdded.Location = New System.Drawing.Point(528, 280)
        Me.lbxAdded.Name = "lbxAdded"
        Me.lbxAdded.Size = New System.Drawing.Size(0, 95)
        Me.lbxAdded.TabIndex = 8
        '
        'ctlFoundList
        '
        Me.ctlFoundList.AllowColumnReorder = True
        Me.ctlFoundList.AllowTextFileSaveOption = False
        Me.ctlFoundList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ctlFoundList.AutoAdjustSize = False
        Me.ctlFoundList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlFoundList.ControlIndex = CType(1, Short)
        Me.ctlFoundList.DisableRightClick = False
        Me.ctlFoundList.FetchNSaveToZALRORO = False
        Me.ctlFoundList.ForeColor = System.Drawing.Color.Black
        Me.ctlFoundList.FullRowSelect = True
        Me.ctlFoundList.GridLines = True
        Me.ctlFoundList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ctlFoundList.HideSelection = False
        Me.ctlFoundList.Location = New System.Drawing.Point(0, 88)
        Me.ctlFoundList.Name = "ctlFoundList"
        Me.ctlFoundList.RowIndexOfTotals = -1
        Me.ctlFoundList.SaveCheckBoxColumn = False
        Me.ctlFoundList.ScreenId = "0"
        Me.ctlFoundList.ShowGetColumnsWidth = False
        Me.ctlFoundList.ShowSaveSettings = True
        Me.ctlFoundList.ShowSaveToTextFile = True
        Me.ctlFoundList.ShowSelectColumns = True
        Me.ctlFoundList.Size = New System.Drawing.Size(520, 304)
        Me.ctlFoundList.stopFlicker = False
        Me.ctlFoundList.TabIndex = 12
        Me.ctlFoundList.Title = ""
        Me.ctlFoundList.TotalIncluded = False
        Me.ctlFoundList.UseCompatibleStateImageBehavior = False
        Me.ctlFoundList.View = System.Windows.Forms.View.Details
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.cmdCancel)
        Me.pnlSearch.Controls.Add(Me.cmdDone)
        Me.pnlSearch.Controls.Add(Me.cmdFind)
        Me.pnlSearch.Controls.Add(Me.txtBackOfficeId)
        Me.pnlSearch.Controls.Add(Me.txtName)
        Me.pnlSearch.Controls.Add(Me.txtLoginId)
        Me.pnlSearch.Controls.Add(Me.txtId)
        Me.pnlSearch.Controls.Add(Me.lblBackOfficeId)
        Me.pnlSearch.Controls.Add(Me.lblName)
        Me.pnlSearch.Controls.Add(Me.lblLoginId)
        Me.pnlSearch.Controls.Add(Me.lblId)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(520, 64)
        Me.pnlSearch.TabIndex = 13
        '
        'cmdCancel
        '
        Me.cmdCancel.ChangeBackGroundImageAtRunTime = False
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdCancel.Location = New System.Drawing.Point(404, 10)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.OverrideForeColor = False
        Me.cmdCancel.Size = New System.Drawing.Size(68, 20)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdDone
        '
        Me.cmdDone.ChangeBackGroundImageAtRunTime = False
        Me.cmdDone.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdDone.Location = New System.Drawing.Point(332, 34)
        Me.cmdDone.Name = "cmdDone"
        Me.cmdDone.OverrideForeColor = False
        Me.cmdDone.Size = New System.Drawing.Size(68, 20)
        Me.cmdDone.TabIndex = 4
        Me.cmdDone.Text = "&Done"
        '
        'cmdFind
        '
        Me.cmdFind.ChangeBackGroundImageAtRunTime = False
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdFind.Location = New System.Drawing.Point(332, 10)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.OverrideForeColor = False
        Me.cmdFind.Size = New System.Drawing.Size(68, 20)
        Me.cmdFind.TabIndex = 2
        Me.cmdFind.Text = "&Refresh"
        '
        'txtBackOfficeId
        '
        Me.txtBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBackOfficeId.Location = New System.Drawing.Point(260, 34)
        Me.txtBackOfficeId.Name = "txtBackOfficeId"
        Me.txtBackOfficeId.Size = New System.Drawing.Size(64, 20)
        Me.txtBackOfficeId.TabIndex = 19
        Me.txtBackOfficeId.Visible = False
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.White
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtName.Location = New System.Drawing.Point(86, 10)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(96, 20)
        Me.txtName.TabIndex = 0
        '
        'txtLoginId
        '
        Me.txtLoginId.BackColor = System.Drawing.Color.White
        Me.txtLoginId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLoginId.Location = New System.Drawing.Point(260, 10)
        Me.txtLoginId.Name = "txtLoginId"
        Me.txtLoginId.Size = New System.Drawing.Size(64, 20)
        Me.txtLoginId.TabIndex = 1
        '
        'txtId
        '
        Me.txtId.BackColor = System.Drawing.Color.White
        Me.txtId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtId.Location = New System.Drawing.Point(70, 34)
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(96, 20)
        Me.txtId.TabIndex = 13
        Me.txtId.Visible = False
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOfficeId.Location = New System.Drawing.Point(172, 36)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Size = New System.Drawing.Size(75, 13)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = False
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 17
        Me.lblBackOfficeId.Text = "Back Office Id"
        Me.lblBackOfficeId.Visible = False
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.BackColor = System.Drawing.SystemColors.Control
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(43, 12)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(35, 13)
        Me.lblName.SkipBackColorOverride = False
        Me.lblName.SkipFontOverride = False
        Me.lblName.SkipForeColorOverride = False
        Me.lblName.TabIndex = 16
        Me.lblName.Text = "Name"
        '
        'lblLoginId
        '
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.BackColor = System.Drawing.SystemColors.Control
        Me.lblLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoginId.Location = New System.Drawing.Point(204, 12)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(45, 13)
        Me.lblLoginId.SkipBackColorOverride = False
        Me.lblLoginId.SkipFontOverride = False
        Me.lblLoginId.SkipForeColorOverride = False
        Me.lblLoginId.TabIndex = 14
        Me.lblLoginId.Text = "Login Id"
        '
        'lblId
        '
        Me.lblId.AutoSize = True
        Me.lblId.BackColor = System.Drawing.SystemColors.Control
        Me.lblId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblId.Location = New System.Drawing.Point(46, 36)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(16, 13)
        Me.lblId.SkipBackColorOverride = False
        Me.lblId.SkipFontOverride = False
        Me.lblId.SkipForeColorOverride = False
        Me.lblId.TabIndex = 12
        Me.lblId.Text = "Id"
        Me.lblId.Visible = False
        '
        'frmUserSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(520, 392)
        Me.Controls.Add(Me.ctlFoundList)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.lbxAdded)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.cmdAdd)
        Me.IS_OpenInTab = False
        Me.MinimumSize = New System.Drawing.Size(528, 400)
        Me.MyText = "User Search"
        Me.Name = "frmUserSearch"
        Me.Text = "User Search"
        Me.Controls.SetChildIndex(Me.cmdAdd, 0)
        Me.Controls.SetChildIndex(Me.cmdRemove, 0)
        Me.Controls.SetChildIndex(Me.lbxAdded, 0)
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.ctlFoundList, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
