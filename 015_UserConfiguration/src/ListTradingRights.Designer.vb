<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ListTradingRights
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdClose As GUI.cmpButton
    Friend WithEvents cboProduct As GUI.cmpCombobox
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents btnEdit As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents pnlTradingRights As GUI.cmpPanel
    Friend WithEvents ctlTradingRights As TradingRights
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents pnlButtons As GUI.cmpPanel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdClose = New GUI.cmpButton(Me.components)
        Me.btnEdit = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.cboProduct = New GUI.cmpCombobox(Me.components)
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.cboTRLevel = New GUI.cmpCombobox(Me.components)
        Me.lblLevel = New GUI.cmpLabel(Me.components)
        Me.cboTRPermission = New GUI.cmpCombobox(Me.components)
        Me.lblPermission = New GUI.cmpLabel(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.btnDelete = New GUI.cmpButton(Me.components)
        Me.ctlSearchControl = New SearchControl.SearchControl()
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.pnlTradingRights = New GUI.cmpPanel(Me.components)
        Me.ctlTradingRights = New TradingRights()
        Me.pnlFind.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlTradingRights.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.ChangeBackGroundImageAtRunTime = False
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdClose.ForeColor = System.Drawing.Color.White
        Me.cmdClose.Location = New System.Drawing.Point(158, 94)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.OverrideForeColor = False
        Me.cmdClose.Size = New System.Drawing.Size(64, 24)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "Close"
        '
        'btnEdit
        '
        Me.btnEdit.ChangeBackGroundImageAtRunTime = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.ForeColor = System.Drawing.Color.White
        Me.btnEdit.Location = New System.Drawing.Point(160, 64)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.OverrideForeColor = False
        Me.btnEdit.Size = New System.Drawing.Size(64, 24)
        Me.btnEdit.TabIndex = 4
        Me.btnEdit.Text = "&Edit"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.ForeColor = System.Drawing.Color.White
        Me.btnFind.Location = New System.Drawing.Point(16, 64)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(64, 24)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = "&Refresh"
        '
        'pnlFind
        '
        Me.pnlFind.BackColor = System.Drawing.SystemColors.Window
        Me.pnlFind.Controls.Add(Me.cboProduct)
        Me.pnlFind.Controls.Add(Me.lblSegment)
        Me.pnlFind.Controls.Add(Me.pnlButtons)
        Me.pnlFind.Controls.Add(Me.ctlSearchControl)
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFind.Location = New System.Drawing.Point(0, 0)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(260, 555)
        Me.pnlFind.SkipBackColorOverride = False
        Me.pnlFind.SkipForeColorOverride = False
        Me.pnlFind.TabIndex = 0
        '
        'cboProduct
        '
        Me.cboProduct.BackColor = System.Drawing.Color.White
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboProduct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboProduct.IS_ReadOnly = False
        Me.cboProduct.Location = New System.Drawing.Point(79, 216)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(162, 21)
        Me.cboProduct.TabIndex = 18
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.Location = New System.Drawing.Point(8, 219)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(44, 13)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 17
        Me.lblSegment.Text = "Product"
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Window
        Me.pnlButtons.Controls.Add(Me.cboTRLevel)
        Me.pnlButtons.Controls.Add(Me.lblLevel)
        Me.pnlButtons.Controls.Add(Me.cboTRPermission)
        Me.pnlButtons.Controls.Add(Me.lblPermission)
        Me.pnlButtons.Controls.Add(Me.btnEdit)
        Me.pnlButtons.Controls.Add(Me.btnFind)
        Me.pnlButtons.Controls.Add(Me.btnAdd)
        Me.pnlButtons.Controls.Add(Me.btnDelete)
        Me.pnlButtons.Controls.Add(Me.cmdClose)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(0, 285)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(260, 129)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.SkipForeColorOverride = False
        Me.pnlButtons.TabIndex = 1
        '
        'cboTRLevel
        '
        Me.cboTRLevel.BackColor = System.Drawing.Color.White
        Me.cboTRLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTRLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboTRLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTRLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTRLevel.IS_ReadOnly = False
        Me.cboTRLevel.Location = New System.Drawing.Point(64, 8)
        Me.cboTRLevel.Name = "cboTRLevel"
        Me.cboTRLevel.Size = New System.Drawing.Size(125, 21)
        Me.cboTRLevel.TabIndex = 0
        '
        'lblLevel
        '
        Me.lblLevel.AutoSize = True
        Me.lblLevel.BackColor = System.Drawing.SystemColors.Window
        Me.lblLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevel.Location = New System.Drawing.Point(8, 8)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.Size = New System.Drawing.Size(33, 13)
        Me.lblLevel.SkipBackColorOverride = False
        Me.lblLevel.SkipFontOverride = False
        Me.lblLevel.SkipForeColorOverride = False
        Me.lblLevel.TabIndex = 18
        Me.lblLevel.Text = "Level"
        Me.lblLevel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTRPermission
        '
        Me.cboTRPermission.BackColor = System.Drawing.Color.White
        Me.cboTRPermission.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTRPermission.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboTRPermission.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTRPermission.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTRPermission.IS_ReadOnly = False
        Me.cboTRPermission.Location = New System.Drawing.Point(64, 32)
        Me.cboTRPermission.Name = "cboTRPermission"
        Me.cboTRPermission.Size = New System.Drawing.Size(125, 21)
        Me.cboTRPermission.TabIndex = 1
        '
        'lblPermission
        '
        Me.lblPermission.AutoSize = True
        Me.lblPermission.BackColor = System.Drawing.SystemColors.Window
        Me.lblPermission.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPermission.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPermission.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPermission.Location = New System.Drawing.Point(0, 32)
        Me.lblPermission.Name = "lblPermission"
        Me.lblPermission.Size = New System.Drawing.Size(57, 13)
        Me.lblPermission.SkipBackColorOverride = False
        Me.lblPermission.SkipFontOverride = False
        Me.lblPermission.SkipForeColorOverride = False
        Me.lblPermission.TabIndex = 17
        Me.lblPermission.Text = "Permission"
        Me.lblPermission.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Location = New System.Drawing.Point(88, 64)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(64, 24)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "Add"
        '
        'btnDelete
        '
        Me.btnDelete.ChangeBackGroundImageAtRunTime = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.ForeColor = System.Drawing.Color.White
        Me.btnDelete.Location = New System.Drawing.Point(88, 94)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.OverrideForeColor = False
        Me.btnDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "Delete"
        '
        'ctlSearchControl
        '
        Me.ctlSearchControl.Account = ""
        Me.ctlSearchControl.Aggregate = False
        Me.ctlSearchControl.BackColor = System.Drawing.SystemColors.Window
        Me.ctlSearchControl.DisableBuyIntra = True
        Me.ctlSearchControl.DisableFields = True
        Me.ctlSearchControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlSearchControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSearchControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSearchControl.Group = True
        Me.ctlSearchControl.Individual = False
        Me.ctlSearchControl.Location = New System.Drawing.Point(0, 0)
        Me.ctlSearchControl.LoginDetails = Nothing
        Me.ctlSearchControl.Name = "ctlSearchControl"
        Me.ctlSearchControl.SelectedAccount = ""
        Me.ctlSearchControl.SelectedBuySell = "0"
        Me.ctlSearchControl.SelectedDisplayExpiryDate = ""
        Me.ctlSearchControl.SelectedDisplayStrikePrice = ""
        Me.ctlSearchControl.selectedExchange = ""
        Me.ctlSearchControl.SelectedExchangeId = "0"
        Me.ctlSearchControl.SelectedId = ""
        Me.ctlSearchControl.SelectedInstrumentName = ""
        Me.ctlSearchControl.selectedMarket = ""
        Me.ctlSearchControl.SelectedMarketId = "0"
        Me.ctlSearchControl.SelectedOptionType = ""
        Me.ctlSearchControl.selectedSegment = ""
        Me.ctlSearchControl.SelectedSegmentId = ""
        Me.ctlSearchControl.SelectedSeries = ""
        Me.ctlSearchControl.SelectedSymbol = ""
        Me.ctlSearchControl.ShowAccount = True
        Me.ctlSearchControl.ShowAggregate = False
        Me.ctlSearchControl.ShowBackOfficeNProfile = True
        Me.ctlSearchControl.ShowBuySell = False
        Me.ctlSearchControl.ShowDeliverySegments = False
        Me.ctlSearchControl.ShowExchange = True
        Me.ctlSearchControl.ShowExpiryDate = False
        Me.ctlSearchControl.ShowId = True
        Me.ctlSearchControl.ShowInstrumentType = False
        Me.ctlSearchControl.ShowIntraDay = False
        Me.ctlSearchControl.ShowIntraDayBuySell = False
        Me.ctlSearchControl.ShowMarket = True
        Me.ctlSearchControl.ShowOptionType = False
        Me.ctlSearchControl.ShowProfile = False
        Me.ctlSearchControl.ShowSegment = True
        Me.ctlSearchControl.ShowSeries = False
        Me.ctlSearchControl.ShowStrikePrice = True
        Me.ctlSearchControl.ShowSymbol = False
        Me.ctlSearchControl.ShowUserTypeSelection = False
        Me.ctlSearchControl.Size = New System.Drawing.Size(260, 285)
        Me.ctlSearchControl.SkipOverride = False
        Me.ctlSearchControl.TabIndex = 0
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(260, 216)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "0"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(740, 339)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 1
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlTradingRights
        '
        Me.pnlTradingRights.BackColor = System.Drawing.SystemColors.Window
        Me.pnlTradingRights.Controls.Add(Me.ctlTradingRights)
        Me.pnlTradingRights.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTradingRights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTradingRights.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTradingRights.Location = New System.Drawing.Point(260, 0)
        Me.pnlTradingRights.Name = "pnlTradingRights"
        Me.pnlTradingRights.Size = New System.Drawing.Size(740, 216)
        Me.pnlTradingRights.SkipBackColorOverride = False
        Me.pnlTradingRights.SkipForeColorOverride = False
        Me.pnlTradingRights.TabIndex = 2
        '
        'ctlTradingRights
        '
        Me.ctlTradingRights.AutoScroll = True
        Me.ctlTradingRights.BackColor = System.Drawing.SystemColors.Window
        Me.ctlTradingRights.BrokerId = CType(0, Long)
        Me.ctlTradingRights.CallingForm = Nothing
        Me.ctlTradingRights.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlTradingRights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlTradingRights.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlTradingRights.Id = CType(0, Long)
        Me.ctlTradingRights.IsMdiChild = False
        Me.ctlTradingRights.ListTradingRights = Nothing
        Me.ctlTradingRights.Location = New System.Drawing.Point(0, 0)
        Me.ctlTradingRights.Name = "ctlTradingRights"
        Me.ctlTradingRights.ProfileId = Nothing
        Me.ctlTradingRights.ProfileName = Nothing
        Me.ctlTradingRights.ProfileVisible = False
        Me.ctlTradingRights.SecurityGroup = CType(0, Long)
        Me.ctlTradingRights.Size = New System.Drawing.Size(740, 216)
        Me.ctlTradingRights.SkipOverride = False
        Me.ctlTradingRights.TabIndex = 0
        Me.ctlTradingRights.Type = CType(0, Long)
        Me.ctlTradingRights.UseAcceptButton = True
        Me.ctlTradingRights.UseCancelButton = True
        Me.ctlTradingRights.UserLevel = CType(0, Long)
        '
        'ListTradingRights
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlTradingRights)
        Me.Controls.Add(Me.pnlFind)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "ListTradingRights"
        Me.Size = New System.Drawing.Size(1000, 555)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlButtons.PerformLayout()
        Me.pnlTradingRights.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboTRLevel As GUI.cmpCombobox
    Friend WithEvents lblLevel As GUI.cmpLabel
    Friend WithEvents cboTRPermission As GUI.cmpCombobox
    Friend WithEvents lblPermission As GUI.cmpLabel

End Class
