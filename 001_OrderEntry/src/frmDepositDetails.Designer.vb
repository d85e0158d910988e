Partial Class frmDepositDetails
    Inherits GUI.cmpForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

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
    Friend WithEvents tabDeposit As GUI.cmpTabControl
    Friend WithEvents tpgFreeBalance As GUI.cmpTabPage
    Friend WithEvents tpgDepositCalculation As GUI.cmpTabPage
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents btnTransferDeposit As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents ctlFreeBalance As InheritedList.InheritedList
    Friend WithEvents ctlDepositCalculation As InheritedList.InheritedList
    Friend WithEvents btnPayout As GUI.cmpButton
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabDeposit = New GUI.cmpTabControl(Me.components)
        Me.tpgFreeBalance = New GUI.cmpTabPage(Me.components)
        Me.ctlFreeBalance = New InheritedList.InheritedList()
        Me.tpgDepositCalculation = New GUI.cmpTabPage(Me.components)
        Me.ctlDepositCalculation = New InheritedList.InheritedList()
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.btnPayout = New GUI.cmpButton(Me.components)
        Me.btnTransferDeposit = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.tabDeposit.SuspendLayout()
        Me.tpgFreeBalance.SuspendLayout()
        Me.tpgDepositCalculation.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabDeposit
        '
        Me.tabDeposit.Controls.Add(Me.tpgFreeBalance)
        Me.tabDeposit.Controls.Add(Me.tpgDepositCalculation)
        Me.tabDeposit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabDeposit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabDeposit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabDeposit.Location = New System.Drawing.Point(0, 19)
        Me.tabDeposit.Name = "tabDeposit"
        Me.tabDeposit.SelectedIndex = 0
        Me.tabDeposit.Size = New System.Drawing.Size(441, 376)
        Me.tabDeposit.TabIndex = 28
        '
        'tpgFreeBalance
        '
        Me.tpgFreeBalance.BackColor = System.Drawing.SystemColors.Control
        Me.tpgFreeBalance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpgFreeBalance.Controls.Add(Me.ctlFreeBalance)
        Me.tpgFreeBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tpgFreeBalance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tpgFreeBalance.Location = New System.Drawing.Point(4, 25)
        Me.tpgFreeBalance.MyText = "Free Balance ."
        Me.tpgFreeBalance.Name = "tpgFreeBalance"
        Me.tpgFreeBalance.ShowCloseButton = False
        Me.tpgFreeBalance.Size = New System.Drawing.Size(433, 347)
        Me.tpgFreeBalance.TabIndex = 0
        Me.tpgFreeBalance.Text = "Free Balance"
        '
        'ctlFreeBalance
        '
        Me.ctlFreeBalance.AllowColumnReorder = True
        Me.ctlFreeBalance.AllowTextFileSaveOption = False
        Me.ctlFreeBalance.AutoAdjustSize = False
        Me.ctlFreeBalance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlFreeBalance.DisableRightClick = False
        Me.ctlFreeBalance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlFreeBalance.FetchNSaveToZALRORO = False
        Me.ctlFreeBalance.ForeColor = System.Drawing.Color.Black
        Me.ctlFreeBalance.FullRowSelect = True
        Me.ctlFreeBalance.GridLines = True
        Me.ctlFreeBalance.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ctlFreeBalance.HideSelection = False
        Me.ctlFreeBalance.Location = New System.Drawing.Point(0, 0)
        Me.ctlFreeBalance.MultiSelect = False
        Me.ctlFreeBalance.Name = "ctlFreeBalance"
        Me.ctlFreeBalance.SaveCheckBoxColumn = False
        Me.ctlFreeBalance.ScreenId = "0"
        Me.ctlFreeBalance.ShowGetColumnsWidth = False
        Me.ctlFreeBalance.ShowSaveSettings = False
        Me.ctlFreeBalance.ShowSaveToTextFile = True
        Me.ctlFreeBalance.ShowSelectColumns = False
        Me.ctlFreeBalance.Size = New System.Drawing.Size(433, 347)
        Me.ctlFreeBalance.TabIndex = 28
        Me.ctlFreeBalance.TotalIncluded = False
        Me.ctlFreeBalance.View = System.Windows.Forms.View.Details
        '
        'tpgDepositCalculation
        '
        Me.tpgDepositCalculation.BackColor = System.Drawing.SystemColors.Control
        Me.tpgDepositCalculation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpgDepositCalculation.Controls.Add(Me.ctlDepositCalculation)
        Me.tpgDepositCalculation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tpgDepositCalculation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tpgDepositCalculation.Location = New System.Drawing.Point(4, 25)
        Me.tpgDepositCalculation.MyText = "Deposit Calculation ."
        Me.tpgDepositCalculation.Name = "tpgDepositCalculation"
        Me.tpgDepositCalculation.ShowCloseButton = False
        Me.tpgDepositCalculation.Size = New System.Drawing.Size(433, 347)
        Me.tpgDepositCalculation.TabIndex = 1
        Me.tpgDepositCalculation.Text = "Deposit Calculation"
        '
        'ctlDepositCalculation
        '
        Me.ctlDepositCalculation.AllowColumnReorder = True
        Me.ctlDepositCalculation.AllowTextFileSaveOption = False
        Me.ctlDepositCalculation.AutoAdjustSize = False
        Me.ctlDepositCalculation.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlDepositCalculation.DisableRightClick = False
        Me.ctlDepositCalculation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlDepositCalculation.FetchNSaveToZALRORO = False
        Me.ctlDepositCalculation.ForeColor = System.Drawing.Color.Black
        Me.ctlDepositCalculation.FullRowSelect = True
        Me.ctlDepositCalculation.GridLines = True
        Me.ctlDepositCalculation.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ctlDepositCalculation.HideSelection = False
        Me.ctlDepositCalculation.Location = New System.Drawing.Point(0, 0)
        Me.ctlDepositCalculation.MultiSelect = False
        Me.ctlDepositCalculation.Name = "ctlDepositCalculation"
        Me.ctlDepositCalculation.SaveCheckBoxColumn = False
        Me.ctlDepositCalculation.ScreenId = "0"
        Me.ctlDepositCalculation.ShowGetColumnsWidth = False
        Me.ctlDepositCalculation.ShowSaveSettings = False
        Me.ctlDepositCalculation.ShowSaveToTextFile = True
        Me.ctlDepositCalculation.ShowSelectColumns = False
        Me.ctlDepositCalculation.Size = New System.Drawing.Size(433, 347)
        Me.ctlDepositCalculation.TabIndex = 29
        Me.ctlDepositCalculation.TotalIncluded = False
        Me.ctlDepositCalculation.View = System.Windows.Forms.View.Details
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.btnPayout)
        Me.pnlButtons.Controls.Add(Me.btnTransferDeposit)
        Me.pnlButtons.Controls.Add(Me.btnClose)
        Me.pnlButtons.Controls.Add(Me.btnRefresh)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(0, 395)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(441, 40)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.TabIndex = 32
        '
        'btnPayout
        '
        Me.btnPayout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPayout.ChangeBackGroundImageAtRunTime = False
        Me.btnPayout.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPayout.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPayout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPayout.Location = New System.Drawing.Point(279, 8)
        Me.btnPayout.Name = "btnPayout"
        Me.btnPayout.OverrideForeColor = False
        Me.btnPayout.Size = New System.Drawing.Size(62, 19)
        Me.btnPayout.TabIndex = 27
        Me.btnPayout.Text = "&Payout"
        '
        'btnTransferDeposit
        '
        Me.btnTransferDeposit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTransferDeposit.ChangeBackGroundImageAtRunTime = False
        Me.btnTransferDeposit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnTransferDeposit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTransferDeposit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnTransferDeposit.Location = New System.Drawing.Point(159, 8)
        Me.btnTransferDeposit.Name = "btnTransferDeposit"
        Me.btnTransferDeposit.OverrideForeColor = False
        Me.btnTransferDeposit.Size = New System.Drawing.Size(102, 19)
        Me.btnTransferDeposit.TabIndex = 26
        Me.btnTransferDeposit.Text = "&Transfer Deposit"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(351, 8)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(72, 19)
        Me.btnClose.TabIndex = 25
        Me.btnClose.Text = "Close"
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(79, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(72, 19)
        Me.btnRefresh.TabIndex = 25
        Me.btnRefresh.Text = "&Refresh"
        '
        'frmDepositDetails
        '
        Me.AcceptButton = Me.btnRefresh
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(441, 457)
        Me.Controls.Add(Me.tabDeposit)
        Me.Controls.Add(Me.pnlButtons)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Deposit Details"
        Me.Name = "frmDepositDetails"
        Me.Text = "Deposit Details"
        Me.Controls.SetChildIndex(Me.pnlButtons, 0)
        Me.Controls.SetChildIndex(Me.tabDeposit, 0)
        Me.tabDeposit.ResumeLayout(False)
        Me.tpgFreeBalance.ResumeLayout(False)
        Me.tpgDepositCalculation.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
