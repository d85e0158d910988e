<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMaintainArbritrageMarketWatch
    Inherits GUI.cmpForm

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdSave As GUI.cmpButton
    Friend WithEvents cmdCancel As GUI.cmpButton
    Friend WithEvents txtMWName As GUI.cmpTextbox
    Friend WithEvents lblNoOfLegs As GUI.cmpLabel
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents txtNoOfLegs As GUI.cmpTextbox
    Friend WithEvents pnlFormula As GUI.cmpPanel
    Friend WithEvents lvwFormulaColumns As System.Windows.Forms.ListView
    Friend WithEvents chkMarkUnmarkAll As GUI.cmpCheckbox
    Friend WithEvents plnListView As GUI.cmpPanel
    Friend WithEvents pnlMain As GUI.cmpPanel
    Friend WithEvents chkShowFormulas As GUI.cmpCheckbox
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents chkArbitrageMW As GUI.cmpCheckbox
    Friend WithEvents llCreateFormulas As System.Windows.Forms.LinkLabel
    Friend WithEvents cmbMarketWatch As GUI.cmpCombobox
    Friend WithEvents chkreferancemw As GUI.cmpCheckbox
    Friend WithEvents btnUp As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaintainArbritrageMarketWatch))
        Me.cmdSave = New GUI.cmpButton
        Me.cmdCancel = New GUI.cmpButton
        Me.txtMWName = New GUI.cmpTextbox
        Me.lblNoOfLegs = New GUI.cmpLabel
        Me.Label1 = New GUI.cmpLabel
        Me.txtNoOfLegs = New GUI.cmpTextbox
        Me.pnlMain = New GUI.cmpPanel
        Me.plnListView = New GUI.cmpPanel
        Me.pnlFormula = New GUI.cmpPanel
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnDown = New System.Windows.Forms.Button
        Me.lvwFormulaColumns = New System.Windows.Forms.ListView
        Me.chkMarkUnmarkAll = New GUI.cmpCheckbox
        Me.cmbMarketWatch = New GUI.cmpCombobox
        Me.chkreferancemw = New GUI.cmpCheckbox
        Me.chkShowFormulas = New GUI.cmpCheckbox
        Me.chkArbitrageMW = New GUI.cmpCheckbox
        Me.llCreateFormulas = New System.Windows.Forms.LinkLabel
        Me.pnlMain.SuspendLayout()
        Me.pnlFormula.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.ChangeBackGroundImageAtRunTime = False
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdSave.Location = New System.Drawing.Point(357, 13)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.OverrideForeColor = False
        Me.cmdSave.Size = New System.Drawing.Size(72, 19)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "&Save"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.ChangeBackGroundImageAtRunTime = False
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdCancel.Location = New System.Drawing.Point(437, 13)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.OverrideForeColor = False
        Me.cmdCancel.Size = New System.Drawing.Size(72, 19)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'txtMWName
        '
        Me.txtMWName.BackColor = System.Drawing.Color.White
        Me.txtMWName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMWName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMWName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMWName.Location = New System.Drawing.Point(230, 13)
        Me.txtMWName.MaxLength = 62
        Me.txtMWName.Name = "txtMWName"
        Me.txtMWName.Size = New System.Drawing.Size(120, 20)
        Me.txtMWName.TabIndex = 1
        '
        'lblNoOfLegs
        '
        Me.lblNoOfLegs.AutoSize = True
        Me.lblNoOfLegs.BackColor = System.Drawing.SystemColors.Control
        Me.lblNoOfLegs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNoOfLegs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNoOfLegs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNoOfLegs.Location = New System.Drawing.Point(8, 16)
        Me.lblNoOfLegs.Name = "lblNoOfLegs"
        Me.lblNoOfLegs.Size = New System.Drawing.Size(62, 13)
        Me.lblNoOfLegs.SkipBackColorOverride = False
        Me.lblNoOfLegs.SkipFontOverride = False
        Me.lblNoOfLegs.SkipForeColorOverride = False
        Me.lblNoOfLegs.TabIndex = 0
        Me.lblNoOfLegs.Text = "No of Legs "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(120, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 13)
        Me.Label1.SkipBackColorOverride = False
        Me.Label1.SkipFontOverride = False
        Me.Label1.SkipForeColorOverride = False
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "MarketWatch Name"
        '
        'txtNoOfLegs
        '
        Me.txtNoOfLegs.BackColor = System.Drawing.Color.White
        Me.txtNoOfLegs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNoOfLegs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNoOfLegs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNoOfLegs.Location = New System.Drawing.Point(80, 13)
        Me.txtNoOfLegs.MaxLength = 1
        Me.txtNoOfLegs.Name = "txtNoOfLegs"
        Me.txtNoOfLegs.Size = New System.Drawing.Size(32, 20)
        Me.txtNoOfLegs.TabIndex = 0
        Me.txtNoOfLegs.TabStop = False
        Me.txtNoOfLegs.Text = "1"
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMain.Controls.Add(Me.plnListView)
        Me.pnlMain.Controls.Add(Me.pnlFormula)
        Me.pnlMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMain.Location = New System.Drawing.Point(2, 73)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(770, 351)
        Me.pnlMain.SkipBackColorOverride = False
        Me.pnlMain.SkipForeColorOverride = False
        Me.pnlMain.TabIndex = 38
        '
        'plnListView
        '
        Me.plnListView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.plnListView.AutoScroll = True
        Me.plnListView.BackColor = System.Drawing.SystemColors.Control
        Me.plnListView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.plnListView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.plnListView.Location = New System.Drawing.Point(216, 0)
        Me.plnListView.Name = "plnListView"
        Me.plnListView.Size = New System.Drawing.Size(554, 379)
        Me.plnListView.SkipBackColorOverride = False
        Me.plnListView.SkipForeColorOverride = False
        Me.plnListView.TabIndex = 39
        '
        'pnlFormula
        '
        Me.pnlFormula.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFormula.Controls.Add(Me.btnUp)
        Me.pnlFormula.Controls.Add(Me.btnDown)
        Me.pnlFormula.Controls.Add(Me.lvwFormulaColumns)
        Me.pnlFormula.Controls.Add(Me.chkMarkUnmarkAll)
        Me.pnlFormula.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFormula.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFormula.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFormula.Location = New System.Drawing.Point(0, 0)
        Me.pnlFormula.Name = "pnlFormula"
        Me.pnlFormula.Size = New System.Drawing.Size(216, 351)
        Me.pnlFormula.SkipBackColorOverride = False
        Me.pnlFormula.SkipForeColorOverride = False
        Me.pnlFormula.TabIndex = 38
        Me.pnlFormula.Visible = False
        '
        'btnUp
        '
        Me.btnUp.BackgroundImage = CType(resources.GetObject("btnUp.BackgroundImage"), System.Drawing.Image)
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUp.Location = New System.Drawing.Point(160, 64)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(24, 24)
        Me.btnUp.TabIndex = 38
        Me.btnUp.Visible = False
        '
        'btnDown
        '
        Me.btnDown.BackgroundImage = CType(resources.GetObject("btnDown.BackgroundImage"), System.Drawing.Image)
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDown.Location = New System.Drawing.Point(184, 64)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(24, 24)
        Me.btnDown.TabIndex = 37
        Me.btnDown.Visible = False
        '
        'lvwFormulaColumns
        '
        Me.lvwFormulaColumns.CheckBoxes = True
        Me.lvwFormulaColumns.FullRowSelect = True
        Me.lvwFormulaColumns.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwFormulaColumns.HideSelection = False
        Me.lvwFormulaColumns.Location = New System.Drawing.Point(8, 88)
        Me.lvwFormulaColumns.MultiSelect = False
        Me.lvwFormulaColumns.Name = "lvwFormulaColumns"
        Me.lvwFormulaColumns.Size = New System.Drawing.Size(200, 288)
        Me.lvwFormulaColumns.TabIndex = 36
        Me.lvwFormulaColumns.UseCompatibleStateImageBehavior = False
        Me.lvwFormulaColumns.View = System.Windows.Forms.View.Details
        '
        'chkMarkUnmarkAll
        '
        Me.chkMarkUnmarkAll.BackColor = System.Drawing.SystemColors.Control
        Me.chkMarkUnmarkAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMarkUnmarkAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.chkMarkUnmarkAll.Location = New System.Drawing.Point(15, 40)
        Me.chkMarkUnmarkAll.Name = "chkMarkUnmarkAll"
        Me.chkMarkUnmarkAll.Size = New System.Drawing.Size(74, 30)
        Me.chkMarkUnmarkAll.SkipBackColorOverride = False
        Me.chkMarkUnmarkAll.SkipFontOverride = False
        Me.chkMarkUnmarkAll.SkipForeColorOverride = False
        Me.chkMarkUnmarkAll.TabIndex = 35
        Me.chkMarkUnmarkAll.Text = "MarkAll"
        Me.chkMarkUnmarkAll.UseVisualStyleBackColor = False
        '
        'cmbMarketWatch
        '
        Me.cmbMarketWatch.BackColor = System.Drawing.Color.White
        Me.cmbMarketWatch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMarketWatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMarketWatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMarketWatch.FormattingEnabled = True
        Me.cmbMarketWatch.IS_ReadOnly = False
        Me.cmbMarketWatch.Location = New System.Drawing.Point(275, 41)
        Me.cmbMarketWatch.Name = "cmbMarketWatch"
        Me.cmbMarketWatch.Size = New System.Drawing.Size(121, 21)
        Me.cmbMarketWatch.TabIndex = 40
        '
        'chkreferancemw
        '
        Me.chkreferancemw.AutoSize = True
        Me.chkreferancemw.BackColor = System.Drawing.SystemColors.Control
        Me.chkreferancemw.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkreferancemw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkreferancemw.Location = New System.Drawing.Point(10, 41)
        Me.chkreferancemw.Name = "chkreferancemw"
        Me.chkreferancemw.Size = New System.Drawing.Size(206, 17)
        Me.chkreferancemw.SkipBackColorOverride = False
        Me.chkreferancemw.SkipFontOverride = False
        Me.chkreferancemw.SkipForeColorOverride = False
        Me.chkreferancemw.TabIndex = 39
        Me.chkreferancemw.Text = "Use Existing Marketwatch as template"
        Me.chkreferancemw.UseVisualStyleBackColor = False
        '
        'chkShowFormulas
        '
        Me.chkShowFormulas.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowFormulas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowFormulas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowFormulas.Location = New System.Drawing.Point(668, 9)
        Me.chkShowFormulas.Name = "chkShowFormulas"
        Me.chkShowFormulas.Size = New System.Drawing.Size(105, 24)
        Me.chkShowFormulas.SkipBackColorOverride = False
        Me.chkShowFormulas.SkipFontOverride = False
        Me.chkShowFormulas.SkipForeColorOverride = False
        Me.chkShowFormulas.TabIndex = 39
        Me.chkShowFormulas.Text = "Show Formulas"
        Me.chkShowFormulas.UseVisualStyleBackColor = False
        '
        'chkArbitrageMW
        '
        Me.chkArbitrageMW.BackColor = System.Drawing.SystemColors.Control
        Me.chkArbitrageMW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkArbitrageMW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkArbitrageMW.Location = New System.Drawing.Point(636, 26)
        Me.chkArbitrageMW.Name = "chkArbitrageMW"
        Me.chkArbitrageMW.Size = New System.Drawing.Size(141, 24)
        Me.chkArbitrageMW.SkipBackColorOverride = False
        Me.chkArbitrageMW.SkipFontOverride = False
        Me.chkArbitrageMW.SkipForeColorOverride = False
        Me.chkArbitrageMW.TabIndex = 40
        Me.chkArbitrageMW.Text = "Arbitrage MarketWatch"
        Me.chkArbitrageMW.UseVisualStyleBackColor = False
        Me.chkArbitrageMW.Visible = False
        '
        'llCreateFormulas
        '
        Me.llCreateFormulas.AutoSize = True
        Me.llCreateFormulas.Location = New System.Drawing.Point(557, 18)
        Me.llCreateFormulas.Name = "llCreateFormulas"
        Me.llCreateFormulas.Size = New System.Drawing.Size(83, 13)
        Me.llCreateFormulas.TabIndex = 41
        Me.llCreateFormulas.TabStop = True
        Me.llCreateFormulas.Text = "Create Formulas"
        '
        'frmMaintainArbritrageMarketWatch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(777, 439)
        Me.Controls.Add(Me.cmbMarketWatch)
        Me.Controls.Add(Me.llCreateFormulas)
        Me.Controls.Add(Me.chkArbitrageMW)
        Me.Controls.Add(Me.chkShowFormulas)
        Me.Controls.Add(Me.chkreferancemw)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.txtMWName)
        Me.Controls.Add(Me.lblNoOfLegs)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNoOfLegs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Maintain MarketWatch"
        Me.Name = "frmMaintainArbritrageMarketWatch"
        Me.Text = "Maintain MarketWatch"
        Me.Controls.SetChildIndex(Me.txtNoOfLegs, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.lblNoOfLegs, 0)
        Me.Controls.SetChildIndex(Me.txtMWName, 0)
        Me.Controls.SetChildIndex(Me.cmdCancel, 0)
        Me.Controls.SetChildIndex(Me.cmdSave, 0)
        Me.Controls.SetChildIndex(Me.pnlMain, 0)
        Me.Controls.SetChildIndex(Me.chkreferancemw, 0)
        Me.Controls.SetChildIndex(Me.chkShowFormulas, 0)
        Me.Controls.SetChildIndex(Me.chkArbitrageMW, 0)
        Me.Controls.SetChildIndex(Me.llCreateFormulas, 0)
        Me.Controls.SetChildIndex(Me.cmbMarketWatch, 0)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlFormula.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
