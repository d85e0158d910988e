<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExchangeLimit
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
        Me.pnlTop = New GUI.cmpPanel(Me.components)
        Me.txtMemCode = New GUI.cmpTextbox(Me.components)
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.btnView = New GUI.cmpButton(Me.components)
        Me.lblMem = New GUI.cmpLabel(Me.components)
        Me.pnlMain = New GUI.cmpPanel(Me.components)
        Me.grpExchangeLimit = New GUI.cmpGroupBox(Me.components)
        Me.pnlList = New GUI.cmpPanel(Me.components)
        Me.btnSet = New GUI.cmpButton(Me.components)
        Me.txtLimit = New GUI.cmpTextbox(Me.components)
        Me.lblLimit = New GUI.cmpLabel(Me.components)
        Me.pnlCMGroup = New GUI.cmpPanel(Me.components)
        Me.txtClearingMemberELM = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.btnCMGroupLimit = New GUI.cmpButton(Me.components)
        Me.pnlTradingMemberCode = New GUI.cmpPanel(Me.components)
        Me.txtTrdMemCd = New GUI.cmpTextbox(Me.components)
        Me.lblTrdMemCode = New GUI.cmpLabel(Me.components)
        Me.grpColletral = New System.Windows.Forms.GroupBox()
        Me.ctlColletral = New InheritedList.InheritedList()
        Me.grpTradingMember = New System.Windows.Forms.GroupBox()
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.grpClearingMember = New System.Windows.Forms.GroupBox()
        Me.ctlClearingList = New InheritedList.InheritedList()
        Me.pnlTop.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.grpExchangeLimit.SuspendLayout()
        Me.pnlList.SuspendLayout()
        Me.pnlCMGroup.SuspendLayout()
        Me.pnlTradingMemberCode.SuspendLayout()
        Me.grpColletral.SuspendLayout()
        Me.grpTradingMember.SuspendLayout()
        Me.grpClearingMember.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTop.Controls.Add(Me.txtMemCode)
        Me.pnlTop.Controls.Add(Me.btnRefresh)
        Me.pnlTop.Controls.Add(Me.btnView)
        Me.pnlTop.Controls.Add(Me.lblMem)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(916, 36)
        Me.pnlTop.SkipBackColorOverride = False
        Me.pnlTop.TabIndex = 2
        '
        'txtMemCode
        '
        Me.txtMemCode.BackColor = System.Drawing.Color.White
        Me.txtMemCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMemCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMemCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMemCode.Location = New System.Drawing.Point(106, 9)
        Me.txtMemCode.Name = "txtMemCode"
        Me.txtMemCode.ReadOnly = True
        Me.txtMemCode.Size = New System.Drawing.Size(118, 20)
        Me.txtMemCode.TabIndex = 4
        Me.txtMemCode.Text = ""
        '
        'btnRefresh
        '
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(335, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(132, 23)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "Query To Exchange"
        '
        'btnView
        '
        Me.btnView.ChangeBackGroundImageAtRunTime = False
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnView.Location = New System.Drawing.Point(251, 8)
        Me.btnView.Name = "btnView"
        Me.btnView.OverrideForeColor = False
        Me.btnView.Size = New System.Drawing.Size(77, 23)
        Me.btnView.TabIndex = 2
        Me.btnView.Text = "View"
        '
        'lblMem
        '
        Me.lblMem.AutoSize = True
        Me.lblMem.BackColor = System.Drawing.SystemColors.Control
        Me.lblMem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMem.Location = New System.Drawing.Point(7, 10)
        Me.lblMem.Name = "lblMem"
        Me.lblMem.Size = New System.Drawing.Size(74, 16)
        Me.lblMem.SkipBackColorOverride = False
        Me.lblMem.SkipFontOverride = False
        Me.lblMem.SkipForeColorOverride = False
        Me.lblMem.TabIndex = 1
        Me.lblMem.Text = "Member Type"
        Me.lblMem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMain.Controls.Add(Me.grpExchangeLimit)
        Me.pnlMain.Controls.Add(Me.grpColletral)
        Me.pnlMain.Controls.Add(Me.grpTradingMember)
        Me.pnlMain.Controls.Add(Me.grpClearingMember)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMain.Location = New System.Drawing.Point(0, 36)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(916, 547)
        Me.pnlMain.SkipBackColorOverride = False
        Me.pnlMain.TabIndex = 19
        '
        'grpExchangeLimit
        '
        Me.grpExchangeLimit.BackColor = System.Drawing.SystemColors.Control
        Me.grpExchangeLimit.Controls.Add(Me.pnlList)
        Me.grpExchangeLimit.Controls.Add(Me.pnlCMGroup)
        Me.grpExchangeLimit.Controls.Add(Me.pnlTradingMemberCode)
        Me.grpExchangeLimit.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpExchangeLimit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpExchangeLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpExchangeLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpExchangeLimit.Location = New System.Drawing.Point(0, 410)
        Me.grpExchangeLimit.Name = "grpExchangeLimit"
        Me.grpExchangeLimit.Size = New System.Drawing.Size(916, 78)
        Me.grpExchangeLimit.SkipBackColorOverride = False
        Me.grpExchangeLimit.SkipFontOverride = False
        Me.grpExchangeLimit.SkipForeColorOverride = False
        Me.grpExchangeLimit.TabIndex = 22
        Me.grpExchangeLimit.TabStop = False
        '
        'pnlList
        '
        Me.pnlList.BackColor = System.Drawing.SystemColors.Control
        Me.pnlList.Controls.Add(Me.btnSet)
        Me.pnlList.Controls.Add(Me.txtLimit)
        Me.pnlList.Controls.Add(Me.lblLimit)
        Me.pnlList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlList.Location = New System.Drawing.Point(312, 8)
        Me.pnlList.Name = "pnlList"
        Me.pnlList.Size = New System.Drawing.Size(417, 32)
        Me.pnlList.SkipBackColorOverride = False
        Me.pnlList.TabIndex = 15
        '
        'btnSet
        '
        Me.btnSet.ChangeBackGroundImageAtRunTime = False
        Me.btnSet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSet.Location = New System.Drawing.Point(333, 4)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.OverrideForeColor = False
        Me.btnSet.Size = New System.Drawing.Size(77, 23)
        Me.btnSet.TabIndex = 3
        Me.btnSet.Text = "Set Limit"
        '
        'txtLimit
        '
        Me.txtLimit.BackColor = System.Drawing.Color.White
        Me.txtLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLimit.Location = New System.Drawing.Point(183, 4)
        Me.txtLimit.MaxLength = 15
        Me.txtLimit.Name = "txtLimit"
        Me.txtLimit.Size = New System.Drawing.Size(133, 20)
        Me.txtLimit.TabIndex = 2
        Me.txtLimit.Text = ""
        '
        'lblLimit
        '
        Me.lblLimit.AutoSize = True
        Me.lblLimit.BackColor = System.Drawing.SystemColors.Control
        Me.lblLimit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLimit.Location = New System.Drawing.Point(8, 5)
        Me.lblLimit.Name = "lblLimit"
        Me.lblLimit.Size = New System.Drawing.Size(64, 16)
        Me.lblLimit.SkipBackColorOverride = False
        Me.lblLimit.SkipFontOverride = False
        Me.lblLimit.SkipForeColorOverride = False
        Me.lblLimit.TabIndex = 1
        Me.lblLimit.Text = "Enter Limit :"
        Me.lblLimit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlCMGroup
        '
        Me.pnlCMGroup.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCMGroup.Controls.Add(Me.txtClearingMemberELM)
        Me.pnlCMGroup.Controls.Add(Me.CmpLabel1)
        Me.pnlCMGroup.Controls.Add(Me.btnCMGroupLimit)
        Me.pnlCMGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlCMGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlCMGroup.Location = New System.Drawing.Point(312, 40)
        Me.pnlCMGroup.Name = "pnlCMGroup"
        Me.pnlCMGroup.Size = New System.Drawing.Size(416, 32)
        Me.pnlCMGroup.SkipBackColorOverride = False
        Me.pnlCMGroup.TabIndex = 16
        '
        'txtClearingMemberELM
        '
        Me.txtClearingMemberELM.BackColor = System.Drawing.Color.White
        Me.txtClearingMemberELM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClearingMemberELM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtClearingMemberELM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClearingMemberELM.Location = New System.Drawing.Point(182, 6)
        Me.txtClearingMemberELM.Name = "txtClearingMemberELM"
        Me.txtClearingMemberELM.Size = New System.Drawing.Size(133, 20)
        Me.txtClearingMemberELM.TabIndex = 2
        Me.txtClearingMemberELM.Text = ""
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(8, 8)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(159, 16)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 1
        Me.CmpLabel1.Text = "Enter CM/TM Group ELM Limit"
        Me.CmpLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCMGroupLimit
        '
        Me.btnCMGroupLimit.ChangeBackGroundImageAtRunTime = False
        Me.btnCMGroupLimit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCMGroupLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCMGroupLimit.Location = New System.Drawing.Point(332, 4)
        Me.btnCMGroupLimit.Name = "btnCMGroupLimit"
        Me.btnCMGroupLimit.OverrideForeColor = False
        Me.btnCMGroupLimit.Size = New System.Drawing.Size(77, 23)
        Me.btnCMGroupLimit.TabIndex = 17
        Me.btnCMGroupLimit.Text = "Set Limit"
        '
        'pnlTradingMemberCode
        '
        Me.pnlTradingMemberCode.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTradingMemberCode.Controls.Add(Me.txtTrdMemCd)
        Me.pnlTradingMemberCode.Controls.Add(Me.lblTrdMemCode)
        Me.pnlTradingMemberCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTradingMemberCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTradingMemberCode.Location = New System.Drawing.Point(0, 8)
        Me.pnlTradingMemberCode.Name = "pnlTradingMemberCode"
        Me.pnlTradingMemberCode.Size = New System.Drawing.Size(312, 32)
        Me.pnlTradingMemberCode.SkipBackColorOverride = False
        Me.pnlTradingMemberCode.TabIndex = 14
        '
        'txtTrdMemCd
        '
        Me.txtTrdMemCd.BackColor = System.Drawing.Color.White
        Me.txtTrdMemCd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTrdMemCd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTrdMemCd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTrdMemCd.Location = New System.Drawing.Point(153, 4)
        Me.txtTrdMemCd.Name = "txtTrdMemCd"
        Me.txtTrdMemCd.Size = New System.Drawing.Size(151, 20)
        Me.txtTrdMemCd.TabIndex = 2
        Me.txtTrdMemCd.Text = ""
        '
        'lblTrdMemCode
        '
        Me.lblTrdMemCode.AutoSize = True
        Me.lblTrdMemCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblTrdMemCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTrdMemCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTrdMemCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrdMemCode.Location = New System.Drawing.Point(6, 5)
        Me.lblTrdMemCode.Name = "lblTrdMemCode"
        Me.lblTrdMemCode.Size = New System.Drawing.Size(154, 16)
        Me.lblTrdMemCode.SkipBackColorOverride = False
        Me.lblTrdMemCode.SkipFontOverride = False
        Me.lblTrdMemCode.SkipForeColorOverride = False
        Me.lblTrdMemCode.TabIndex = 1
        Me.lblTrdMemCode.Text = "Enter Trading Member Code :"
        Me.lblTrdMemCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpColletral
        '
        Me.grpColletral.Controls.Add(Me.ctlColletral)
        Me.grpColletral.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpColletral.Location = New System.Drawing.Point(0, 282)
        Me.grpColletral.Name = "grpColletral"
        Me.grpColletral.Size = New System.Drawing.Size(916, 128)
        Me.grpColletral.TabIndex = 21
        Me.grpColletral.TabStop = False
        Me.grpColletral.Text = "Collateral Limit"
        Me.grpColletral.Visible = False
        '
        'ctlColletral
        '
        Me.ctlColletral.AllowColumnReorder = True
        Me.ctlColletral.AllowTextFileSaveOption = False
        Me.ctlColletral.AutoAdjustSize = False
        Me.ctlColletral.BackColor = System.Drawing.Color.FromArgb(247, 247, 247)
        Me.ctlColletral.ControlIndex = CShort(1)
        Me.ctlColletral.DisableRightClick = False
        Me.ctlColletral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlColletral.FetchNSaveToZALRORO = False
        Me.ctlColletral.ForeColor = System.Drawing.Color.Black
        Me.ctlColletral.FullRowSelect = True
        Me.ctlColletral.GridLines = True
        Me.ctlColletral.HideSelection = False
        Me.ctlColletral.LabelEdit = True
        Me.ctlColletral.Location = New System.Drawing.Point(3, 16)
        Me.ctlColletral.Name = "ctlColletral"
        Me.ctlColletral.SaveCheckBoxColumn = False
        Me.ctlColletral.ScreenId = "4"
        Me.ctlColletral.ShowGetColumnsWidth = False
        Me.ctlColletral.ShowSaveSettings = True
        Me.ctlColletral.ShowSaveToTextFile = True
        Me.ctlColletral.ShowSelectColumns = True
        Me.ctlColletral.Size = New System.Drawing.Size(910, 109)
        Me.ctlColletral.TabIndex = 19
        Me.ctlColletral.Title = ""
        Me.ctlColletral.TotalIncluded = False
        Me.ctlColletral.View = System.Windows.Forms.View.Details
        '
        'grpTradingMember
        '
        Me.grpTradingMember.Controls.Add(Me.ctlInheritedList)
        Me.grpTradingMember.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpTradingMember.Location = New System.Drawing.Point(0, 186)
        Me.grpTradingMember.Name = "grpTradingMember"
        Me.grpTradingMember.Size = New System.Drawing.Size(916, 96)
        Me.grpTradingMember.TabIndex = 19
        Me.grpTradingMember.TabStop = False
        Me.grpTradingMember.Text = "Trading Member  Group Limit"
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(247, 247, 247)
        Me.ctlInheritedList.ControlIndex = CShort(1)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.LabelEdit = True
        Me.ctlInheritedList.Location = New System.Drawing.Point(3, 16)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "4"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(910, 77)
        Me.ctlInheritedList.TabIndex = 13
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'grpClearingMember
        '
        Me.grpClearingMember.Controls.Add(Me.ctlClearingList)
        Me.grpClearingMember.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpClearingMember.Location = New System.Drawing.Point(0, 0)
        Me.grpClearingMember.Name = "grpClearingMember"
        Me.grpClearingMember.Size = New System.Drawing.Size(916, 186)
        Me.grpClearingMember.TabIndex = 20
        Me.grpClearingMember.TabStop = False
        Me.grpClearingMember.Text = "Clearing Member (Trader Wise Limit)"
        Me.grpClearingMember.Visible = False
        '
        'ctlClearingList
        '
        Me.ctlClearingList.AllowColumnReorder = True
        Me.ctlClearingList.AllowTextFileSaveOption = False
        Me.ctlClearingList.AutoAdjustSize = False
        Me.ctlClearingList.BackColor = System.Drawing.Color.FromArgb(247, 247, 247)
        Me.ctlClearingList.ControlIndex = CShort(1)
        Me.ctlClearingList.DisableRightClick = False
        Me.ctlClearingList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlClearingList.FetchNSaveToZALRORO = False
        Me.ctlClearingList.ForeColor = System.Drawing.Color.Black
        Me.ctlClearingList.FullRowSelect = True
        Me.ctlClearingList.GridLines = True
        Me.ctlClearingList.HideSelection = False
        Me.ctlClearingList.LabelEdit = True
        Me.ctlClearingList.Location = New System.Drawing.Point(3, 16)
        Me.ctlClearingList.Name = "ctlClearingList"
        Me.ctlClearingList.SaveCheckBoxColumn = False
        Me.ctlClearingList.ScreenId = "4"
        Me.ctlClearingList.ShowGetColumnsWidth = False
        Me.ctlClearingList.ShowSaveSettings = True
        Me.ctlClearingList.ShowSaveToTextFile = True
        Me.ctlClearingList.ShowSelectColumns = True
        Me.ctlClearingList.Size = New System.Drawing.Size(910, 167)
        Me.ctlClearingList.TabIndex = 18
        Me.ctlClearingList.Title = ""
        Me.ctlClearingList.TotalIncluded = False
        Me.ctlClearingList.View = System.Windows.Forms.View.Details
        '
        'frmExchangeLimit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(916, 622)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlTop)
        Me.MyText = "Exchange Limit"
        Me.Name = "frmExchangeLimit"
        Me.Text = "Exchange Limit"
        Me.Controls.SetChildIndex(Me.pnlTop, 0)
        Me.Controls.SetChildIndex(Me.pnlMain, 0)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.grpExchangeLimit.ResumeLayout(False)
        Me.pnlList.ResumeLayout(False)
        Me.pnlCMGroup.ResumeLayout(False)
        Me.pnlTradingMemberCode.ResumeLayout(False)
        Me.grpColletral.ResumeLayout(False)
        Me.grpTradingMember.ResumeLayout(False)
        Me.grpClearingMember.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlTop As GUI.cmpPanel
    Friend WithEvents btnView As GUI.cmpButton
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents pnlMain As GUI.cmpPanel
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents lblMem As GUI.cmpLabel
    Friend WithEvents txtMemCode As GUI.cmpTextbox
    Friend WithEvents ctlClearingList As InheritedList.InheritedList
    Friend WithEvents grpTradingMember As System.Windows.Forms.GroupBox
    Friend WithEvents grpClearingMember As System.Windows.Forms.GroupBox
    Friend WithEvents grpColletral As System.Windows.Forms.GroupBox
    Friend WithEvents ctlColletral As InheritedList.InheritedList
    Friend WithEvents grpExchangeLimit As GUI.cmpGroupBox
    Friend WithEvents pnlList As GUI.cmpPanel
    Friend WithEvents btnSet As GUI.cmpButton
    Friend WithEvents txtLimit As GUI.cmpTextbox
    Friend WithEvents lblLimit As GUI.cmpLabel
    Friend WithEvents pnlCMGroup As GUI.cmpPanel
    Friend WithEvents txtClearingMemberELM As GUI.cmpTextbox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents btnCMGroupLimit As GUI.cmpButton
    Friend WithEvents pnlTradingMemberCode As GUI.cmpPanel
    Friend WithEvents txtTrdMemCd As GUI.cmpTextbox
    Friend WithEvents lblTrdMemCode As GUI.cmpLabel
End Class
