<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserMarginDetail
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

    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents ctlBackOffice As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents CmpCombobox2 As GUI.cmpCombobox
    Friend WithEvents CmpTextbox2 As GUI.cmpTextbox
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents btnDepositDetails As GUI.cmpButton
    Friend WithEvents pnldetails As GUI.cmpPanel
    Friend WithEvents pnlDepositDetails As GUI.cmpPanel
    Friend WithEvents lvwDepositDetails As InheritedList.InheritedList
    Friend WithEvents pnlMarginDetails As GUI.cmpPanel
    Friend WithEvents lvwMarginDetails As InheritedList.InheritedList
    Friend WithEvents spdetails As System.Windows.Forms.Splitter
    Friend WithEvents pnlHeader As GUI.cmpPanel
    Friend WithEvents lblDepositDetails As GUI.cmpLabel
    Friend WithEvents lblfrmname As System.Windows.Forms.Label
    Friend WithEvents pnlMarginHeader As GUI.cmpPanel
    Friend WithEvents lblMarginDetails As GUI.cmpLabel
    Friend WithEvents btnShowAllDetails As GUI.cmpButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.ctlBackOffice = New LoginBackOfficeIdControl.BackOffice()
        Me.btnDepositDetails = New GUI.cmpButton(Me.components)
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.CmpCombobox2 = New GUI.cmpCombobox(Me.components)
        Me.CmpTextbox2 = New GUI.cmpTextbox(Me.components)
        Me.pnldetails = New GUI.cmpPanel(Me.components)
        Me.spdetails = New System.Windows.Forms.Splitter()
        Me.pnlMarginDetails = New GUI.cmpPanel(Me.components)
        Me.lvwMarginDetails = New InheritedList.InheritedList()
        Me.pnlMarginHeader = New GUI.cmpPanel(Me.components)
        Me.btnShowAllDetails = New GUI.cmpButton(Me.components)
        Me.lblMarginDetails = New GUI.cmpLabel(Me.components)
        Me.pnlDepositDetails = New GUI.cmpPanel(Me.components)
        Me.lvwDepositDetails = New InheritedList.InheritedList()
        Me.pnlHeader = New GUI.cmpPanel(Me.components)
        Me.lblfrmname = New System.Windows.Forms.Label()
        Me.lblDepositDetails = New GUI.cmpLabel(Me.components)
        Me.pnlSearch.SuspendLayout()
        Me.pnldetails.SuspendLayout()
        Me.pnlMarginDetails.SuspendLayout()
        Me.pnlMarginHeader.SuspendLayout()
        Me.pnlDepositDetails.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(245, 232)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(627, 22)
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.lblBackOfficeId)
        Me.pnlSearch.Controls.Add(Me.ctlBackOffice)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(245, 254)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.TabIndex = 0
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOfficeId.Location = New System.Drawing.Point(16, 7)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Size = New System.Drawing.Size(46, 16)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = False
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 0
        Me.lblBackOfficeId.Text = "Login/ID"
        Me.lblBackOfficeId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlBackOffice
        '
        Me.ctlBackOffice.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOffice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOffice.Location = New System.Drawing.Point(80, 7)
        Me.ctlBackOffice.LoginDetails = Nothing
        Me.ctlBackOffice.Name = "ctlBackOffice"
        Me.ctlBackOffice.ShowAccountPrefix = False
        Me.ctlBackOffice.Size = New System.Drawing.Size(160, 20)
        Me.ctlBackOffice.SkipOverride = False
        Me.ctlBackOffice.TabIndex = 1
        Me.ctlBackOffice.UserId = 0
        '
        'btnDepositDetails
        '
        Me.btnDepositDetails.ChangeBackGroundImageAtRunTime = False
        Me.btnDepositDetails.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDepositDetails.Dock = System.Windows.Forms.DockStyle.None
        Me.btnDepositDetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDepositDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDepositDetails.Location = New System.Drawing.Point(153, 0)
        Me.btnDepositDetails.Name = "btnDepositDetails"
        Me.btnDepositDetails.OverrideForeColor = False
        Me.btnDepositDetails.Size = New System.Drawing.Size(115, 23)
        Me.btnDepositDetails.TabIndex = 6
        Me.btnDepositDetails.Text = "&Deposit Details"
        '
        'btnRefresh
        '
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.Dock = System.Windows.Forms.DockStyle.None
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(88, 0)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(65, 23)
        Me.btnRefresh.TabIndex = 5
        Me.btnRefresh.Text = "&Refresh"
        '
        'CmpCombobox2
        '
        Me.CmpCombobox2.BackColor = System.Drawing.Color.White
        Me.CmpCombobox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpCombobox2.Location = New System.Drawing.Point(0, 0)
        Me.CmpCombobox2.Name = "CmpCombobox2"
        Me.CmpCombobox2.Size = New System.Drawing.Size(64, 21)
        Me.CmpCombobox2.TabIndex = 0
        '
        'CmpTextbox2
        '
        Me.CmpTextbox2.BackColor = System.Drawing.Color.White
        Me.CmpTextbox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CmpTextbox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox2.Location = New System.Drawing.Point(0, 0)
        Me.CmpTextbox2.MaxLength = 10
        Me.CmpTextbox2.Name = "CmpTextbox2"
        Me.CmpTextbox2.Size = New System.Drawing.Size(64, 20)
        Me.CmpTextbox2.TabIndex = 2
        Me.CmpTextbox2.Text = ""
        '
        'pnldetails
        '
        Me.pnldetails.AutoScroll = True
        Me.pnldetails.BackColor = System.Drawing.SystemColors.Control
        Me.pnldetails.Controls.Add(Me.spdetails)
        Me.pnldetails.Controls.Add(Me.pnlMarginDetails)
        Me.pnldetails.Controls.Add(Me.pnlDepositDetails)
        Me.pnldetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnldetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnldetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnldetails.Location = New System.Drawing.Point(245, 0)
        Me.pnldetails.Name = "pnldetails"
        Me.pnldetails.Size = New System.Drawing.Size(627, 254)
        Me.pnldetails.SkipBackColorOverride = False
        Me.pnldetails.TabIndex = 5
        '
        'spdetails
        '
        Me.spdetails.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spdetails.Dock = System.Windows.Forms.DockStyle.Top
        Me.spdetails.Location = New System.Drawing.Point(0, 130)
        Me.spdetails.Name = "spdetails"
        Me.spdetails.Size = New System.Drawing.Size(627, 4)
        Me.spdetails.TabIndex = 4
        Me.spdetails.TabStop = False
        '
        'pnlMarginDetails
        '
        Me.pnlMarginDetails.AutoScroll = True
        Me.pnlMarginDetails.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMarginDetails.Controls.Add(Me.lvwMarginDetails)
        Me.pnlMarginDetails.Controls.Add(Me.pnlMarginHeader)
        Me.pnlMarginDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMarginDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMarginDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMarginDetails.Location = New System.Drawing.Point(0, 130)
        Me.pnlMarginDetails.Name = "pnlMarginDetails"
        Me.pnlMarginDetails.Size = New System.Drawing.Size(627, 124)
        Me.pnlMarginDetails.SkipBackColorOverride = False
        Me.pnlMarginDetails.TabIndex = 3
        '
        'lvwMarginDetails
        '
        Me.lvwMarginDetails.AllowColumnReorder = True
        Me.lvwMarginDetails.AllowTextFileSaveOption = False
        Me.lvwMarginDetails.AutoAdjustSize = False
        Me.lvwMarginDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.lvwMarginDetails.ControlIndex = CType(2, Short)
        Me.lvwMarginDetails.DisableRightClick = False
        Me.lvwMarginDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwMarginDetails.FetchNSaveToZALRORO = False
        Me.lvwMarginDetails.ForeColor = System.Drawing.Color.Black
        Me.lvwMarginDetails.FullRowSelect = True
        Me.lvwMarginDetails.HideSelection = False
        Me.lvwMarginDetails.LabelWrap = False
        Me.lvwMarginDetails.Location = New System.Drawing.Point(0, 23)
        Me.lvwMarginDetails.MultiSelect = False
        Me.lvwMarginDetails.Name = "lvwMarginDetails"
        Me.lvwMarginDetails.SaveCheckBoxColumn = False
        Me.lvwMarginDetails.ScreenId = "7"
        Me.lvwMarginDetails.ShowGetColumnsWidth = False
        Me.lvwMarginDetails.ShowSaveSettings = True
        Me.lvwMarginDetails.ShowSaveToTextFile = True
        Me.lvwMarginDetails.ShowSelectColumns = True
        Me.lvwMarginDetails.Size = New System.Drawing.Size(627, 85)
        Me.lvwMarginDetails.stopFlicker = False
        Me.lvwMarginDetails.TabIndex = 0
        Me.lvwMarginDetails.TabStop = False
        Me.lvwMarginDetails.Title = "Margin Details"
        Me.lvwMarginDetails.TotalIncluded = False
        Me.lvwMarginDetails.UseCompatibleStateImageBehavior = False
        Me.lvwMarginDetails.View = System.Windows.Forms.View.Details
        '
        'pnlMarginHeader
        '
        Me.pnlMarginHeader.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMarginHeader.Controls.Add(Me.btnShowAllDetails)
        Me.pnlMarginHeader.Controls.Add(Me.lblMarginDetails)
        Me.pnlMarginHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMarginHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMarginHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMarginHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlMarginHeader.Name = "pnlMarginHeader"
        Me.pnlMarginHeader.Size = New System.Drawing.Size(627, 25)
        Me.pnlMarginHeader.SkipBackColorOverride = False
        Me.pnlMarginHeader.TabIndex = 8
        '
        'btnShowAllDetails
        '
        Me.btnShowAllDetails.ChangeBackGroundImageAtRunTime = False
        Me.btnShowAllDetails.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnShowAllDetails.Dock = System.Windows.Forms.DockStyle.None
        Me.btnShowAllDetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShowAllDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnShowAllDetails.Location = New System.Drawing.Point(88, 0)
        Me.btnShowAllDetails.Name = "btnShowAllDetails"
        Me.btnShowAllDetails.OverrideForeColor = False
        Me.btnShowAllDetails.Size = New System.Drawing.Size(77, 23)
        Me.btnShowAllDetails.TabIndex = 9
        Me.btnShowAllDetails.Text = "&Show All"
        '
        'lblMarginDetails
        '
        Me.lblMarginDetails.BackColor = System.Drawing.Color.Transparent
        Me.lblMarginDetails.Dock = System.Windows.Forms.DockStyle.None
        Me.lblMarginDetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarginDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarginDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarginDetails.Location = New System.Drawing.Point(0, 5)
        Me.lblMarginDetails.Name = "lblMarginDetails"
        Me.lblMarginDetails.Size = New System.Drawing.Size(80, 25)
        Me.lblMarginDetails.TabIndex = 8
        Me.lblMarginDetails.Text = "Margin Details"
        Me.lblMarginDetails.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblMarginDetails.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'pnlDepositDetails
        '
        Me.pnlDepositDetails.AutoScroll = True
        Me.pnlDepositDetails.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDepositDetails.Controls.Add(Me.lvwDepositDetails)
        Me.pnlDepositDetails.Controls.Add(Me.pnlHeader)
        Me.pnlDepositDetails.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDepositDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlDepositDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlDepositDetails.Location = New System.Drawing.Point(0, 0)
        Me.pnlDepositDetails.Name = "pnlDepositDetails"
        Me.pnlDepositDetails.Size = New System.Drawing.Size(627, 121)
        Me.pnlDepositDetails.SkipBackColorOverride = False
        Me.pnlDepositDetails.TabIndex = 2
        '
        'lvwDepositDetails
        '
        Me.lvwDepositDetails.AllowColumnReorder = True
        Me.lvwDepositDetails.AllowTextFileSaveOption = False
        Me.lvwDepositDetails.AutoAdjustSize = False
        Me.lvwDepositDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.lvwDepositDetails.ControlIndex = CType(1, Short)
        Me.lvwDepositDetails.DisableRightClick = False
        Me.lvwDepositDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDepositDetails.FetchNSaveToZALRORO = False
        Me.lvwDepositDetails.ForeColor = System.Drawing.Color.Black
        Me.lvwDepositDetails.FullRowSelect = True
        Me.lvwDepositDetails.HideSelection = False
        Me.lvwDepositDetails.LabelWrap = False
        Me.lvwDepositDetails.Location = New System.Drawing.Point(0, 25)
        Me.lvwDepositDetails.MultiSelect = False
        Me.lvwDepositDetails.Name = "lvwDepositDetails"
        Me.lvwDepositDetails.RowIndexOfTotals = -1
        Me.lvwDepositDetails.SaveCheckBoxColumn = False
        Me.lvwDepositDetails.ScreenId = "0"
        Me.lvwDepositDetails.ShowGetColumnsWidth = False
        Me.lvwDepositDetails.ShowSaveSettings = False
        Me.lvwDepositDetails.ShowSaveToTextFile = True
        Me.lvwDepositDetails.ShowSelectColumns = False
        Me.lvwDepositDetails.Size = New System.Drawing.Size(627, 111)
        Me.lvwDepositDetails.stopFlicker = False
        Me.lvwDepositDetails.TabIndex = 0
        Me.lvwDepositDetails.TabStop = False
        Me.lvwDepositDetails.Title = "Deposit Details"
        Me.lvwDepositDetails.TotalIncluded = False
        Me.lvwDepositDetails.View = System.Windows.Forms.View.Details
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.SystemColors.Control
        Me.pnlHeader.Controls.Add(Me.lblfrmname)
        Me.pnlHeader.Controls.Add(Me.btnDepositDetails)
        Me.pnlHeader.Controls.Add(Me.btnRefresh)
        Me.pnlHeader.Controls.Add(Me.lblDepositDetails)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(627, 25)
        Me.pnlHeader.SkipBackColorOverride = False
        Me.pnlHeader.TabIndex = 7
        '
        'lblfrmname
        '
        Me.lblfrmname.BackColor = System.Drawing.Color.Transparent
        Me.lblfrmname.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblfrmname.Location = New System.Drawing.Point(515, 0)
        Me.lblfrmname.Name = "lblfrmname"
        Me.lblfrmname.Size = New System.Drawing.Size(112, 19)
        Me.lblfrmname.TabIndex = 15
        Me.lblfrmname.Text = "User Margin Details"
        Me.lblfrmname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDepositDetails
        '
        Me.lblDepositDetails.BackColor = System.Drawing.Color.Transparent
        Me.lblDepositDetails.Dock = System.Windows.Forms.DockStyle.None
        Me.lblDepositDetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDepositDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepositDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepositDetails.Location = New System.Drawing.Point(0, 4)
        Me.lblDepositDetails.Name = "lblDepositDetails"
        Me.lblDepositDetails.Size = New System.Drawing.Size(80, 19)
        Me.lblDepositDetails.TabIndex = 8
        Me.lblDepositDetails.Text = "Deposit Details"
        Me.lblDepositDetails.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblDepositDetails.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'frmUserMarginDetail
        '
        Me.AllowWinStateSave = True
        Me.AcceptButton = Me.btnRefresh
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(872, 254)
        Me.Controls.Add(Me.pnldetails)
        Me.Controls.Add(Me.pnlSearch)
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Margins"
        Me.Name = "frmUserMarginDetail"
        Me.ShowInTaskbar = False
        Me.Text = "Margins"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.pnldetails, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnldetails.ResumeLayout(False)
        Me.pnlMarginDetails.ResumeLayout(False)
        Me.pnlMarginHeader.ResumeLayout(False)
        Me.pnlDepositDetails.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
