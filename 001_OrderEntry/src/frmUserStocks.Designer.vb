Partial Class frmUserStocks

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents lblClientId As System.Windows.Forms.Label
    Friend WithEvents ctlBackOffice As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents lblfrmname As System.Windows.Forms.Label
    Friend WithEvents lblThrehold As System.Windows.Forms.Label
    Friend WithEvents lblHoldingsAsOn As System.Windows.Forms.Label
    Friend WithEvents cboExchange As System.Windows.Forms.ComboBox
    Friend WithEvents cboThreshold As System.Windows.Forms.ComboBox
    Friend WithEvents chkshowProfitLoss As System.Windows.Forms.CheckBox
    Friend WithEvents btnSquareOff As GUI.cmpButton
    Friend WithEvents btnSquareOffAll As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents lblScrippercent As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkZalvitroSymbol As System.Windows.Forms.CheckBox
    Friend WithEvents btnFind As GUI.cmpButton

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        ' As in the Options Calculator's: a chart setting that Mono's charting lacks (its BeginInit
        ' and EndInit throw) is skipped, and the rest of the form builds.
        On Error Resume Next
        Me.components = New System.ComponentModel.Container
        Me.lblClientId = New System.Windows.Forms.Label
        Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast
        Me.lblThrehold = New System.Windows.Forms.Label
        Me.lblHoldingsAsOn = New System.Windows.Forms.Label
        Me.ctlBackOffice = New LoginBackOfficeIdControl.BackOffice
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.chkshowProfitLoss = New System.Windows.Forms.CheckBox
        Me.cboThreshold = New System.Windows.Forms.ComboBox
        Me.lblScrippercent = New System.Windows.Forms.Label
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.btnSquareOffAll = New GUI.cmpButton(Me.components)
        Me.btnSquareOff = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.cboExchange = New System.Windows.Forms.ComboBox
        Me.lblfrmname = New System.Windows.Forms.Label
        Me.chkZalvitroSymbol = New System.Windows.Forms.CheckBox
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblClientId
        '
        Me.lblClientId.AutoSize = True
        Me.lblClientId.BackColor = System.Drawing.Color.Transparent
        Me.lblClientId.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblClientId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientId.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClientId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientId.Location = New System.Drawing.Point(0, 0)
        Me.lblClientId.Name = "lblClientId"
        Me.lblClientId.Size = New System.Drawing.Size(47, 13)
        Me.lblClientId.TabIndex = 0
        Me.lblClientId.Text = "Clien&t Id"
        Me.lblClientId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblClientId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.CheckBoxes = False
        Me.ctlInheritedList.ColumnsChanged = True
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.IsCollapsed = False
        Me.ctlInheritedList.IsSkipOverrideBackColor = False
        Me.ctlInheritedList.IsSkipOverrideFont = False
        Me.ctlInheritedList.IsSkipOverrideForeColor = False
        Me.ctlInheritedList.IsTotalIncluded = False
        Me.ctlInheritedList.LabelWrap = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 0)
        Me.ctlInheritedList.MaxID = CType(0, Long)
        Me.ctlInheritedList.MaxIdColumnIndex = 0
        Me.ctlInheritedList.MaxIdColumnName = Nothing
        Me.ctlInheritedList.MultiSelect = False
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlInheritedList.OverriddeFont = Nothing
        Me.ctlInheritedList.OwnerDraw = True
        Me.ctlInheritedList.RetainListViewEvenAfterClosingForm = False
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = True
        Me.ctlInheritedList.ScreenId = Nothing
        Me.ctlInheritedList.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedList.ShowContextMenu = True
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowGroups = False
        Me.ctlInheritedList.ShowListviewColorSetting = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(645, 361)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 1
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        Me.ctlInheritedList.VirtualMode = True
        '
        'lblThrehold
        '
        Me.lblThrehold.BackColor = System.Drawing.Color.Transparent
        Me.lblThrehold.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblThrehold.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblThrehold.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThrehold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThrehold.Location = New System.Drawing.Point(759, 0)
        Me.lblThrehold.Name = "lblThrehold"
        Me.lblThrehold.Size = New System.Drawing.Size(166, 25)
        Me.lblThrehold.TabIndex = 95
        Me.lblThrehold.Text = " %  or less collected in Others"
        Me.lblThrehold.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblThrehold.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'lblHoldingsAsOn
        '
        Me.lblHoldingsAsOn.AutoSize = True
        Me.lblHoldingsAsOn.BackColor = System.Drawing.Color.Transparent
        Me.lblHoldingsAsOn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHoldingsAsOn.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblHoldingsAsOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblHoldingsAsOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblHoldingsAsOn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHoldingsAsOn.Location = New System.Drawing.Point(281, 0)
        Me.lblHoldingsAsOn.Name = "lblHoldingsAsOn"
        Me.lblHoldingsAsOn.Size = New System.Drawing.Size(2, 15)
        Me.lblHoldingsAsOn.TabIndex = 100
        Me.lblHoldingsAsOn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHoldingsAsOn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'ctlBackOffice
        '
        Me.ctlBackOffice.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOffice.CheckInstrumentFlag = False
        Me.ctlBackOffice.CurrentDMA_Broker = Nothing
        Me.ctlBackOffice.Dock = System.Windows.Forms.DockStyle.Left
        Me.ctlBackOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOffice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOffice.Location = New System.Drawing.Point(47, 0)
        Me.ctlBackOffice.LoginDetails = Nothing
        Me.ctlBackOffice.Name = "ctlBackOffice"
        Me.ctlBackOffice.SearchInstitutionalClientsOnly = False
        Me.ctlBackOffice.ShowAccountPrefix = False
        Me.ctlBackOffice.Size = New System.Drawing.Size(144, 25)
        Me.ctlBackOffice.SkipOverride = False
        Me.ctlBackOffice.TabIndex = 1
        Me.ctlBackOffice.UserId = 0
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearch.Controls.Add(Me.chkshowProfitLoss)
        Me.pnlSearch.Controls.Add(Me.lblThrehold)
        Me.pnlSearch.Controls.Add(Me.cboThreshold)
        Me.pnlSearch.Controls.Add(Me.lblScrippercent)
        Me.pnlSearch.Controls.Add(Me.btnClose)
        Me.pnlSearch.Controls.Add(Me.btnSquareOffAll)
        Me.pnlSearch.Controls.Add(Me.btnSquareOff)
        Me.pnlSearch.Controls.Add(Me.btnFind)
        Me.pnlSearch.Controls.Add(Me.cboExchange)
        Me.pnlSearch.Controls.Add(Me.lblfrmname)
        Me.pnlSearch.Controls.Add(Me.lblHoldingsAsOn)
        Me.pnlSearch.Controls.Add(Me.chkZalvitroSymbol)
        Me.pnlSearch.Controls.Add(Me.ctlBackOffice)
        Me.pnlSearch.Controls.Add(Me.lblClientId)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(1246, 25)
        Me.pnlSearch.SkipBackColorOverride = False
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 0
        '
        'chkshowProfitLoss
        '
        Me.chkshowProfitLoss.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkshowProfitLoss.Location = New System.Drawing.Point(925, 0)
        Me.chkshowProfitLoss.Name = "chkshowProfitLoss"
        Me.chkshowProfitLoss.Size = New System.Drawing.Size(124, 25)
        Me.chkshowProfitLoss.TabIndex = 9
        Me.chkshowProfitLoss.Text = "Show Profit Loss Chart"
        Me.chkshowProfitLoss.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'cboThreshold
        '
        Me.cboThreshold.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboThreshold.Location = New System.Drawing.Point(715, 0)
        Me.cboThreshold.Name = "cboThreshold"
        Me.cboThreshold.Size = New System.Drawing.Size(44, 21)
        Me.cboThreshold.TabIndex = 8
        '
        'lblScrippercent
        '
        Me.lblScrippercent.BackColor = System.Drawing.Color.Transparent
        Me.lblScrippercent.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblScrippercent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblScrippercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScrippercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScrippercent.Location = New System.Drawing.Point(654, 0)
        Me.lblScrippercent.Name = "lblScrippercent"
        Me.lblScrippercent.Size = New System.Drawing.Size(61, 25)
        Me.lblScrippercent.TabIndex = 90
        Me.lblScrippercent.Text = "Scrips with"
        Me.lblScrippercent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblScrippercent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(589, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(65, 25)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        '
        'btnSquareOffAll
        '
        Me.btnSquareOffAll.ChangeBackGroundImageAtRunTime = False
        Me.btnSquareOffAll.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSquareOffAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSquareOffAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSquareOffAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSquareOffAll.Location = New System.Drawing.Point(509, 0)
        Me.btnSquareOffAll.Name = "btnSquareOffAll"
        Me.btnSquareOffAll.OverrideForeColor = False
        Me.btnSquareOffAll.Size = New System.Drawing.Size(80, 25)
        Me.btnSquareOffAll.TabIndex = 6
        Me.btnSquareOffAll.Text = "SquareOff All"
        '
        'btnSquareOff
        '
        Me.btnSquareOff.ChangeBackGroundImageAtRunTime = False
        Me.btnSquareOff.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSquareOff.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSquareOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSquareOff.Location = New System.Drawing.Point(444, 0)
        Me.btnSquareOff.Name = "btnSquareOff"
        Me.btnSquareOff.OverrideForeColor = False
        Me.btnSquareOff.Size = New System.Drawing.Size(65, 25)
        Me.btnSquareOff.TabIndex = 5
        Me.btnSquareOff.Text = "Sell"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(379, 0)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(65, 25)
        Me.btnFind.TabIndex = 4
        Me.btnFind.Text = "Refresh"
        '
        'cboExchange
        '
        Me.cboExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboExchange.Location = New System.Drawing.Point(283, 0)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(96, 21)
        Me.cboExchange.TabIndex = 3
        '
        'lblfrmname
        '
        Me.lblfrmname.BackColor = System.Drawing.Color.Transparent
        Me.lblfrmname.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblfrmname.Location = New System.Drawing.Point(1165, 0)
        Me.lblfrmname.Name = "lblfrmname"
        Me.lblfrmname.Size = New System.Drawing.Size(81, 25)
        Me.lblfrmname.TabIndex = 99
        Me.lblfrmname.Text = "User Stocks"
        Me.lblfrmname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblfrmname.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'chkZalvitroSymbol
        '
        Me.chkZalvitroSymbol.BackColor = System.Drawing.Color.Transparent
        Me.chkZalvitroSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkZalvitroSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkZalvitroSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkZalvitroSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkZalvitroSymbol.Location = New System.Drawing.Point(191, 0)
        Me.chkZalvitroSymbol.Name = "chkZalvitroSymbol"
        Me.chkZalvitroSymbol.Size = New System.Drawing.Size(90, 25)
        Me.chkZalvitroSymbol.TabIndex = 2
        Me.chkZalvitroSymbol.Text = "ZALVITRO   Symbol"
        Me.chkZalvitroSymbol.UseVisualStyleBackColor = False
        Me.chkZalvitroSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'Chart1
        '
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart1.Location = New System.Drawing.Point(0, 19)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(597, 342)
        Me.Chart1.TabIndex = 2
        Me.Chart1.Text = "Chart1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ctlInheritedList)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Chart1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1246, 361)
        Me.SplitContainer1.SplitterDistance = 645
        Me.SplitContainer1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(597, 19)
        Me.Label1.TabIndex = 96
        Me.Label1.Text = "Note :-  Profit && Loss Chart represents only the records for which Bought Price " & _
            "have been inserted."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmUserStocks
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1246, 408)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.pnlSearch)
        Me.KeyPreview = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.Is_MultiFormOwner = True
        Me.KeyPreview = True
        Me.MyText = "User Stocks"
        Me.Name = "frmUserStocks"
        Me.Text = "User Stocks"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.SplitContainer1, 0)
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
