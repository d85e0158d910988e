<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBhavCopy
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents cmdClose As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents pnlButton As GUI.cmpPanel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ctlSearchControl = New SearchControl.SearchControl
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.cmdClose = New GUI.cmpButton(Me.components)
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.pnlButton = New GUI.cmpPanel(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedList
        Me.pnlSearch.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlSearchControl
        '
        Me.ctlSearchControl.Account = ""
        Me.ctlSearchControl.Aggregate = False
        Me.ctlSearchControl.BackColor = System.Drawing.SystemColors.Control
        Me.ctlSearchControl.DisableBuyIntra = False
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
        Me.ctlSearchControl.ShowAccount = False
        Me.ctlSearchControl.ShowAggregate = False
        Me.ctlSearchControl.ShowBackOfficeNProfile = False
        Me.ctlSearchControl.ShowBuySell = False
        Me.ctlSearchControl.ShowExchange = True
        Me.ctlSearchControl.ShowExpiryDate = False
        Me.ctlSearchControl.ShowId = False
        Me.ctlSearchControl.ShowInstrumentType = True
        Me.ctlSearchControl.ShowIntraDay = False
        Me.ctlSearchControl.ShowIntraDayBuySell = False
        Me.ctlSearchControl.ShowOptionType = False
        Me.ctlSearchControl.ShowProfile = False
        Me.ctlSearchControl.ShowSegment = True
        Me.ctlSearchControl.ShowSeries = True
        Me.ctlSearchControl.ShowStrikePrice = False
        Me.ctlSearchControl.ShowSymbol = True
        Me.ctlSearchControl.ShowUserTypeSelection = False
        Me.ctlSearchControl.Size = New System.Drawing.Size(245, 143)
        Me.ctlSearchControl.SkipOverride = False
        Me.ctlSearchControl.TabIndex = 0
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.ForeColor = System.Drawing.Color.White
        Me.btnFind.Location = New System.Drawing.Point(79, 8)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(64, 19)
        Me.btnFind.TabIndex = 1
        Me.btnFind.Text = "&Refresh"
        '
        'cmdClose
        '
        Me.cmdClose.ChangeBackGroundImageAtRunTime = False
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdClose.ForeColor = System.Drawing.Color.White
        Me.cmdClose.Location = New System.Drawing.Point(151, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.OverrideForeColor = False
        Me.cmdClose.Size = New System.Drawing.Size(64, 19)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "&Close"
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.pnlButton)
        Me.pnlSearch.Controls.Add(Me.ctlSearchControl)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(245, 318)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 4
        '
        'pnlButton
        '
        Me.pnlButton.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButton.Controls.Add(Me.cmdClose)
        Me.pnlButton.Controls.Add(Me.btnFind)
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButton.Location = New System.Drawing.Point(0, 143)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(245, 38)
        Me.pnlButton.SkipBackColorOverride = False
        Me.pnlButton.SkipForeColorOverride = False
        Me.pnlButton.TabIndex = 4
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
        Me.ctlInheritedList.Location = New System.Drawing.Point(245, 0)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "0"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(451, 318)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 3
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'frmBhavCopy
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(696, 340)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.MinimumSize = New System.Drawing.Size(704, 349)
        Me.MyText = "BhavCopy"
        Me.Name = "frmBhavCopy"
        Me.Text = "BhavCopy"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
