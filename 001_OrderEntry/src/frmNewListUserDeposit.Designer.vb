Partial Class frmNewListUserDeposit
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
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents btnEdit As GUI.cmpButton
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As GUI.cmpButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnEdit = New GUI.cmpButton(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.ctlSearchControl = New SearchControl.SearchControl()
        Me.pnlSearch.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(249, 0)
        Me.ctlInheritedList.MultiSelect = False
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "0"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(563, 387)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 0
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.Panel1)
        Me.pnlSearch.Controls.Add(Me.ctlSearchControl)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(249, 387)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 5
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnFind)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnEdit)
        Me.Panel1.Controls.Add(Me.btnAdd)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 279)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(249, 60)
        Me.Panel1.TabIndex = 6
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(78, 7)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(68, 19)
        Me.btnFind.TabIndex = 1
        Me.btnFind.Text = "&Refresh"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(152, 30)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(68, 18)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Close"
        '
        'btnEdit
        '
        Me.btnEdit.ChangeBackGroundImageAtRunTime = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.Location = New System.Drawing.Point(80, 30)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.OverrideForeColor = False
        Me.btnEdit.Size = New System.Drawing.Size(68, 18)
        Me.btnEdit.TabIndex = 3
        Me.btnEdit.Text = "&Edit"
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(152, 7)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(68, 19)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "&Add"
        '
        'ctlSearchControl
        '
        Me.ctlSearchControl.Account = ""
        Me.ctlSearchControl.Aggregate = False
        Me.ctlSearchControl.BackColor = System.Drawing.SystemColors.Control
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
        Me.ctlSearchControl.ShowBuySell = True
        Me.ctlSearchControl.ShowExchange = True
        Me.ctlSearchControl.ShowExpiryDate = True
        Me.ctlSearchControl.ShowId = False
        Me.ctlSearchControl.ShowInstrumentType = True
        Me.ctlSearchControl.ShowIntraDay = False
        Me.ctlSearchControl.ShowIntraDayBuySell = False
        Me.ctlSearchControl.ShowOptionType = True
        Me.ctlSearchControl.ShowProfile = False
        Me.ctlSearchControl.ShowSegment = True
        Me.ctlSearchControl.ShowSeries = False
        Me.ctlSearchControl.ShowStrikePrice = True
        Me.ctlSearchControl.ShowSymbol = False
        Me.ctlSearchControl.ShowUserTypeSelection = False
        Me.ctlSearchControl.Size = New System.Drawing.Size(249, 279)
        Me.ctlSearchControl.SkipOverride = False
        Me.ctlSearchControl.TabIndex = 9
        '
        'frmNewListUserDeposit
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(812, 409)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.MinimumSize = New System.Drawing.Size(624, 352)
        Me.MyText = "New User Deposit"
        Me.Name = "frmNewListUserDeposit"
        Me.Text = "New User Deposit"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
