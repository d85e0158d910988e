<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ListMarkToMarket
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnExit As GUI.cmpButton
    Friend WithEvents btnEdit As GUI.cmpButton
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents ctlSearch As SearchControl.SearchControl
    Friend WithEvents pnlMarkToMarket As GUI.cmpPanel
    Friend WithEvents ctlMarkToMarket As MarkToMarket
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnDelete = New GUI.cmpButton(Me.components)
        Me.btnExit = New GUI.cmpButton(Me.components)
        Me.btnEdit = New GUI.cmpButton(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.ctlSearch = New SearchControl.SearchControl()
        Me.pnlMarkToMarket = New GUI.cmpPanel(Me.components)
        Me.ctlMarkToMarket = New UserConfiguration.MarkToMarket()
        Me.pnlSearch.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlMarkToMarket.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.White
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(240, 216)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = Nothing
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(699, 168)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 5
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSearch.Controls.Add(Me.Panel1)
        Me.pnlSearch.Controls.Add(Me.ctlSearch)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(240, 384)
        Me.pnlSearch.SkipBackColorOverride = False
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 7
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnDelete)
        Me.Panel1.Controls.Add(Me.btnExit)
        Me.Panel1.Controls.Add(Me.btnEdit)
        Me.Panel1.Controls.Add(Me.btnAdd)
        Me.Panel1.Controls.Add(Me.btnRefresh)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 280)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(240, 61)
        Me.Panel1.TabIndex = 10
        '
        'btnDelete
        '
        Me.btnDelete.ChangeBackGroundImageAtRunTime = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.ForeColor = System.Drawing.Color.White
        Me.btnDelete.Location = New System.Drawing.Point(88, 32)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.OverrideForeColor = False
        Me.btnDelete.Size = New System.Drawing.Size(65, 24)
        Me.btnDelete.TabIndex = 9
        Me.btnDelete.Text = "Delete"
        '
        'btnExit
        '
        Me.btnExit.ChangeBackGroundImageAtRunTime = False
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(161, 32)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.OverrideForeColor = False
        Me.btnExit.Size = New System.Drawing.Size(65, 24)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "Close"
        '
        'btnEdit
        '
        Me.btnEdit.ChangeBackGroundImageAtRunTime = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.ForeColor = System.Drawing.Color.White
        Me.btnEdit.Location = New System.Drawing.Point(161, 4)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.OverrideForeColor = False
        Me.btnEdit.Size = New System.Drawing.Size(65, 24)
        Me.btnEdit.TabIndex = 2
        Me.btnEdit.Text = "Edit"
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Location = New System.Drawing.Point(88, 4)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(65, 24)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "Add"
        '
        'btnRefresh
        '
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.ForeColor = System.Drawing.Color.White
        Me.btnRefresh.Location = New System.Drawing.Point(15, 4)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(65, 24)
        Me.btnRefresh.TabIndex = 0
        Me.btnRefresh.Text = "&Refresh"
        '
        'ctlSearch
        '
        Me.ctlSearch.Account = ""
        Me.ctlSearch.Aggregate = False
        Me.ctlSearch.BackColor = System.Drawing.SystemColors.Window
        Me.ctlSearch.DisableBuyIntra = True
        Me.ctlSearch.DisableFields = True
        Me.ctlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSearch.Group = True
        Me.ctlSearch.Individual = False
        Me.ctlSearch.Location = New System.Drawing.Point(0, 0)
        Me.ctlSearch.LoginDetails = Nothing
        Me.ctlSearch.Name = "ctlSearch"
        Me.ctlSearch.SelectedAccount = ""
        Me.ctlSearch.SelectedBuySell = "0"
        Me.ctlSearch.SelectedDisplayExpiryDate = ""
        Me.ctlSearch.SelectedDisplayStrikePrice = ""
        Me.ctlSearch.selectedExchange = ""
        Me.ctlSearch.SelectedExchangeId = "0"
        Me.ctlSearch.SelectedId = ""
        Me.ctlSearch.SelectedInstrumentName = ""
        Me.ctlSearch.selectedMarket = ""
        Me.ctlSearch.SelectedMarketId = "0"
        Me.ctlSearch.SelectedOptionType = ""
        Me.ctlSearch.selectedSegment = ""
        Me.ctlSearch.SelectedSegmentId = ""
        Me.ctlSearch.SelectedSeries = ""
        Me.ctlSearch.SelectedSymbol = ""
        Me.ctlSearch.ShowAccount = True
        Me.ctlSearch.ShowAggregate = False
        Me.ctlSearch.ShowBackOfficeNProfile = True
        Me.ctlSearch.ShowBuySell = False
        Me.ctlSearch.ShowDeliverySegments = False
        Me.ctlSearch.ShowExchange = True
        Me.ctlSearch.ShowExpiryDate = False
        Me.ctlSearch.ShowId = False
        Me.ctlSearch.ShowInstrumentType = False
        Me.ctlSearch.ShowIntraDay = False
        Me.ctlSearch.ShowIntraDayBuySell = False
        Me.ctlSearch.ShowMarket = True
        Me.ctlSearch.ShowOptionType = False
        Me.ctlSearch.ShowProfile = False
        Me.ctlSearch.ShowSegment = False
        Me.ctlSearch.ShowSeries = False
        Me.ctlSearch.ShowStrikePrice = False
        Me.ctlSearch.ShowSymbol = False
        Me.ctlSearch.ShowUserTypeSelection = False
        Me.ctlSearch.Size = New System.Drawing.Size(240, 280)
        Me.ctlSearch.SkipOverride = False
        Me.ctlSearch.TabIndex = 8
        '
        'pnlMarkToMarket
        '
        Me.pnlMarkToMarket.BackColor = System.Drawing.SystemColors.Window
        Me.pnlMarkToMarket.Controls.Add(Me.ctlMarkToMarket)
        Me.pnlMarkToMarket.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMarkToMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMarkToMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMarkToMarket.Location = New System.Drawing.Point(240, 0)
        Me.pnlMarkToMarket.Name = "pnlMarkToMarket"
        Me.pnlMarkToMarket.Size = New System.Drawing.Size(699, 216)
        Me.pnlMarkToMarket.SkipBackColorOverride = False
        Me.pnlMarkToMarket.SkipForeColorOverride = False
        Me.pnlMarkToMarket.TabIndex = 8
        '
        'ctlMarkToMarket
        '
        Me.ctlMarkToMarket.AutoScroll = True
        Me.ctlMarkToMarket.BackColor = System.Drawing.SystemColors.Window
        Me.ctlMarkToMarket.CallingForm = Nothing
        Me.ctlMarkToMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlMarkToMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlMarkToMarket.IsMdiChild = False
        Me.ctlMarkToMarket.ListMarkToMarket = Nothing
        Me.ctlMarkToMarket.Location = New System.Drawing.Point(0, 0)
        Me.ctlMarkToMarket.MTMID = CType(-1, Long)
        Me.ctlMarkToMarket.Name = "ctlMarkToMarket"
        Me.ctlMarkToMarket.ProfileId = Nothing
        Me.ctlMarkToMarket.ProfileName = Nothing
        Me.ctlMarkToMarket.ProfileVisible = False
        Me.ctlMarkToMarket.Size = New System.Drawing.Size(691, 216)
        Me.ctlMarkToMarket.SkipOverride = False
        Me.ctlMarkToMarket.TabIndex = 0
        Me.ctlMarkToMarket.UseAcceptButton = True
        Me.ctlMarkToMarket.UseCancelButton = True
        '
        'ListMarkToMarket
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlMarkToMarket)
        Me.Controls.Add(Me.pnlSearch)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "ListMarkToMarket"
        Me.Size = New System.Drawing.Size(939, 384)
        Me.pnlSearch.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlMarkToMarket.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
