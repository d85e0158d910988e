<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListLoginInfo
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
    Friend WithEvents tabUsers As GUI.cmpTabControl
    Friend WithEvents tabLoggedUsers As GUI.cmpTabPage
    Friend WithEvents ctlLoggedUsers As InheritedList.InheritedVirtualListfast
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents lblLoggedUsers As GUI.cmpLabel
    Friend WithEvents tapLoggedInLicence As GUI.cmpTabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As GUI.cmpButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ctlLoggedInLicences As InheritedList.InheritedList

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabUsers = New GUI.cmpTabControl(Me.components)
        Me.tabLoggedUsers = New GUI.cmpTabPage(Me.components)
        Me.ctlLoggedUsers = New InheritedList.InheritedVirtualListfast()
        Me.tapLoggedInLicence = New GUI.cmpTabPage(Me.components)
        Me.ctlLoggedInLicences = New InheritedList.InheritedList()
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.lblLoggedUsers = New GUI.cmpLabel(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSearch = New GUI.cmpButton(Me.components)
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.tabUsers.SuspendLayout()
        Me.tabLoggedUsers.SuspendLayout()
        CType(Me.ctlLoggedUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tapLoggedInLicence.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabUsers
        '
        Me.tabUsers.Active = True
        Me.tabUsers.BackColor = System.Drawing.SystemColors.Control
        Me.tabUsers.Controls.Add(Me.tabLoggedUsers)
        Me.tabUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabUsers.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabUsers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabUsers.HotTrack = True
        Me.tabUsers.ItemSize = New System.Drawing.Size(0, 26)
        Me.tabUsers.Location = New System.Drawing.Point(3, 39)
        Me.tabUsers.Name = "tabUsers"
        Me.tabUsers.SelectedIndex = 0
        Me.tabUsers.Size = New System.Drawing.Size(494, 352)
        Me.tabUsers.TabIndex = 1
        Me.tabUsers.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tabLoggedUsers
        '
        Me.tabLoggedUsers.BackColor = System.Drawing.SystemColors.Control
        Me.tabLoggedUsers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabLoggedUsers.Controls.Add(Me.ctlLoggedUsers)
        Me.tabLoggedUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabLoggedUsers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabLoggedUsers.Location = New System.Drawing.Point(4, 30)
        Me.tabLoggedUsers.MyText = "Logged Users   "
        Me.tabLoggedUsers.Name = "tabLoggedUsers"
        Me.tabLoggedUsers.ShowCloseButton = False
        Me.tabLoggedUsers.Size = New System.Drawing.Size(486, 318)
        Me.tabLoggedUsers.TabIndex = 1
        Me.tabLoggedUsers.Text = "Logged Users   "
        '
        'ctlLoggedUsers
        '
        Me.ctlLoggedUsers.AllowColumnReorder = True
        Me.ctlLoggedUsers.AllowTextFileSaveOption = False
        Me.ctlLoggedUsers.AutoAdjustSize = False
        Me.ctlLoggedUsers.AutoArrange = False
        Me.ctlLoggedUsers.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlLoggedUsers.CheckBoxes = False
        Me.ctlLoggedUsers.ColumnsChanged = True
        Me.ctlLoggedUsers.ControlIndex = CType(1, Short)
        Me.ctlLoggedUsers.DisableRightClick = False
        Me.ctlLoggedUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlLoggedUsers.FetchNSaveToZALRORO = False
        Me.ctlLoggedUsers.ForeColor = System.Drawing.Color.Black
        Me.ctlLoggedUsers.FullRowSelect = True
        Me.ctlLoggedUsers.GridLines = True
        Me.ctlLoggedUsers.HideSelection = False
        Me.ctlLoggedUsers.IsTotalIncluded = False
        Me.ctlLoggedUsers.Location = New System.Drawing.Point(0, 0)
        Me.ctlLoggedUsers.MultiSelect = False
        Me.ctlLoggedUsers.Name = "ctlLoggedUsers"
        Me.ctlLoggedUsers.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlLoggedUsers.RowIndexOfTotals = -1
        Me.ctlLoggedUsers.SaveCheckBoxColumn = False
        Me.ctlLoggedUsers.ScreenId = "92"
        Me.ctlLoggedUsers.ShowGetColumnsWidth = False
        Me.ctlLoggedUsers.ShowGroups = False
        Me.ctlLoggedUsers.ShowSaveSettings = True
        Me.ctlLoggedUsers.ShowSaveToTextFile = True
        Me.ctlLoggedUsers.ShowSelectColumns = True
        Me.ctlLoggedUsers.Size = New System.Drawing.Size(484, 316)
        Me.ctlLoggedUsers.stopFlicker = False
        Me.ctlLoggedUsers.TabIndex = 0
        Me.ctlLoggedUsers.Title = ""
        Me.ctlLoggedUsers.TotalIncluded = False
        Me.ctlLoggedUsers.UseCompatibleStateImageBehavior = False
        Me.ctlLoggedUsers.View = System.Windows.Forms.View.Details
        Me.ctlLoggedUsers.VirtualMode = True
        '
        'tapLoggedInLicence
        '
        Me.tapLoggedInLicence.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapLoggedInLicence.Controls.Add(Me.ctlLoggedInLicences)
        Me.tapLoggedInLicence.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapLoggedInLicence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapLoggedInLicence.Location = New System.Drawing.Point(4, 25)
        Me.tapLoggedInLicence.MyText = "Logged In Licences   "
        Me.tapLoggedInLicence.Name = "tapLoggedInLicence"
        Me.tapLoggedInLicence.ShowCloseButton = False
        Me.tapLoggedInLicence.Size = New System.Drawing.Size(433, 323)
        Me.tapLoggedInLicence.TabIndex = 2
        Me.tapLoggedInLicence.Text = "Logged In Licences   "
        '
        'ctlLoggedInLicences
        '
        Me.ctlLoggedInLicences.AllowColumnReorder = True
        Me.ctlLoggedInLicences.AllowTextFileSaveOption = False
        Me.ctlLoggedInLicences.AutoAdjustSize = False
        Me.ctlLoggedInLicences.AutoArrange = False
        Me.ctlLoggedInLicences.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlLoggedInLicences.CheckBoxes = True
        Me.ctlLoggedInLicences.ControlIndex = CType(1, Short)
        Me.ctlLoggedInLicences.DisableRightClick = False
        Me.ctlLoggedInLicences.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlLoggedInLicences.FetchNSaveToZALRORO = False
        Me.ctlLoggedInLicences.ForeColor = System.Drawing.Color.Black
        Me.ctlLoggedInLicences.FullRowSelect = True
        Me.ctlLoggedInLicences.GridLines = True
        Me.ctlLoggedInLicences.HideSelection = False
        Me.ctlLoggedInLicences.Location = New System.Drawing.Point(0, 0)
        Me.ctlLoggedInLicences.Name = "ctlLoggedInLicences"
        Me.ctlLoggedInLicences.RowIndexOfTotals = -1
        Me.ctlLoggedInLicences.SaveCheckBoxColumn = False
        Me.ctlLoggedInLicences.ScreenId = "92"
        Me.ctlLoggedInLicences.ShowGetColumnsWidth = False
        Me.ctlLoggedInLicences.ShowSaveSettings = True
        Me.ctlLoggedInLicences.ShowSaveToTextFile = True
        Me.ctlLoggedInLicences.ShowSelectColumns = True
        Me.ctlLoggedInLicences.Size = New System.Drawing.Size(431, 321)
        Me.ctlLoggedInLicences.stopFlicker = False
        Me.ctlLoggedInLicences.TabIndex = 5
        Me.ctlLoggedInLicences.Title = ""
        Me.ctlLoggedInLicences.TotalIncluded = True
        Me.ctlLoggedInLicences.UseCompatibleStateImageBehavior = False
        Me.ctlLoggedInLicences.View = System.Windows.Forms.View.Details
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(363, 3)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(59, 24)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "Refresh"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(429, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(62, 24)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        '
        'lblLoggedUsers
        '
        Me.lblLoggedUsers.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLoggedUsers.AutoSize = True
        Me.lblLoggedUsers.BackColor = System.Drawing.SystemColors.Control
        Me.lblLoggedUsers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoggedUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoggedUsers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoggedUsers.Location = New System.Drawing.Point(3, 8)
        Me.lblLoggedUsers.Name = "lblLoggedUsers"
        Me.lblLoggedUsers.Size = New System.Drawing.Size(0, 13)
        Me.lblLoggedUsers.SkipBackColorOverride = False
        Me.lblLoggedUsers.SkipFontOverride = False
        Me.lblLoggedUsers.SkipForeColorOverride = False
        Me.lblLoggedUsers.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tabUsers, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(500, 362)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 68.03278!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 31.96721!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.btnSearch, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblLoggedUsers, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnClose, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnRefresh, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSearch, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(494, 30)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearch.Location = New System.Drawing.Point(307, 3)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.OverrideForeColor = False
        Me.btnSearch.Size = New System.Drawing.Size(50, 24)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "Find"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(210, 3)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(72, 20)
        Me.txtSearch.TabIndex = 1
        '
        'frmListLoginInfo
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(500, 384)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(448, 408)
        Me.MyText = "Login Information"
        Me.Name = "frmListLoginInfo"
        Me.Text = "Login Information"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.tabUsers.ResumeLayout(False)
        Me.tabLoggedUsers.ResumeLayout(False)
        CType(Me.ctlLoggedUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tapLoggedInLicence.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
