Partial Class frmWareHouseNCDEX
    Inherits GUI.cmpForm

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents grpWarehouseDetails As GUI.cmpGroupBox
    Friend WithEvents btnExit As GUI.cmpButton
    Friend WithEvents lblIDFromServer As GUI.cmpLabel
    Friend WithEvents lblSymbolFromServer As GUI.cmpLabel
    Friend WithEvents lblSeriesFromserver As GUI.cmpLabel
    Friend WithEvents lblDeletFlag As GUI.cmpLabel
    Friend WithEvents grpSearchWarehouse As GUI.cmpGroupBox
    Friend WithEvents txtDeleteFlag As GUI.cmpTextbox
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents txtSymbol As GUI.cmpTextbox
    Friend WithEvents txtWarehouseID As GUI.cmpTextbox
    Friend WithEvents txtLocationName As GUI.cmpTextbox
    Friend WithEvents txtSearchBySymbol As GUI.cmpTextbox
    Friend WithEvents lblSearchBysymbol As GUI.cmpLabel
    Friend WithEvents txtSearchByLocation As GUI.cmpTextbox
    Friend WithEvents lblSearchByLocation As GUI.cmpLabel
    Friend WithEvents lblLocationName As GUI.cmpLabel
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents chkDeletedFlag As GUI.cmpCheckbox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.grpSearchWarehouse = New GUI.cmpGroupBox(Me.components)
        Me.chkDeletedFlag = New GUI.cmpCheckbox(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.txtSearchBySymbol = New GUI.cmpTextbox(Me.components)
        Me.lblSearchBysymbol = New GUI.cmpLabel(Me.components)
        Me.btnClearAll = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.txtSearchByLocation = New GUI.cmpTextbox(Me.components)
        Me.lblSearchByLocation = New GUI.cmpLabel(Me.components)
        Me.btnExit = New GUI.cmpButton(Me.components)
        Me.grpWarehouseDetails = New GUI.cmpGroupBox(Me.components)
        Me.txtDeleteFlag = New GUI.cmpTextbox(Me.components)
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.txtSymbol = New GUI.cmpTextbox(Me.components)
        Me.txtLocationName = New GUI.cmpTextbox(Me.components)
        Me.txtWarehouseID = New GUI.cmpTextbox(Me.components)
        Me.lblDeletFlag = New GUI.cmpLabel(Me.components)
        Me.lblSeriesFromserver = New GUI.cmpLabel(Me.components)
        Me.lblSymbolFromServer = New GUI.cmpLabel(Me.components)
        Me.lblLocationName = New GUI.cmpLabel(Me.components)
        Me.lblIDFromServer = New GUI.cmpLabel(Me.components)
        Me.grpSearchWarehouse.SuspendLayout()
        Me.grpWarehouseDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 368)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(432, 24)
        '
        'grpSearchWarehouse
        '
        Me.grpSearchWarehouse.BackColor = System.Drawing.SystemColors.Control
        Me.grpSearchWarehouse.Controls.Add(Me.chkDeletedFlag)
        Me.grpSearchWarehouse.Controls.Add(Me.ctlInheritedList)
        Me.grpSearchWarehouse.Controls.Add(Me.txtSearchBySymbol)
        Me.grpSearchWarehouse.Controls.Add(Me.lblSearchBysymbol)
        Me.grpSearchWarehouse.Controls.Add(Me.btnClearAll)
        Me.grpSearchWarehouse.Controls.Add(Me.btnFind)
        Me.grpSearchWarehouse.Controls.Add(Me.txtSearchByLocation)
        Me.grpSearchWarehouse.Controls.Add(Me.lblSearchByLocation)
        Me.grpSearchWarehouse.Controls.Add(Me.btnExit)
        Me.grpSearchWarehouse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpSearchWarehouse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpSearchWarehouse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpSearchWarehouse.Location = New System.Drawing.Point(8, 24)
        Me.grpSearchWarehouse.Name = "grpSearchWarehouse"
        Me.grpSearchWarehouse.Size = New System.Drawing.Size(416, 232)
        Me.grpSearchWarehouse.SkipBackColorOverride = False
        Me.grpSearchWarehouse.SkipFontOverride = False
        Me.grpSearchWarehouse.SkipForeColorOverride = False
        Me.grpSearchWarehouse.TabIndex = 0
        Me.grpSearchWarehouse.TabStop = False
        '
        'chkDeletedFlag
        '
        Me.chkDeletedFlag.BackColor = System.Drawing.SystemColors.Control
        Me.chkDeletedFlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDeletedFlag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDeletedFlag.Location = New System.Drawing.Point(8, 56)
        Me.chkDeletedFlag.Name = "chkDeletedFlag"
        Me.chkDeletedFlag.Size = New System.Drawing.Size(144, 16)
        Me.chkDeletedFlag.SkipBackColorOverride = False
        Me.chkDeletedFlag.SkipFontOverride = False
        Me.chkDeletedFlag.SkipForeColorOverride = False
        Me.chkDeletedFlag.TabIndex = 5
        Me.chkDeletedFlag.Text = "Show Deleted Flags"
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(8, 84)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = Nothing
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(400, 136)
        Me.ctlInheritedList.TabIndex = 6
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'txtSearchBySymbol
        '
        Me.txtSearchBySymbol.BackColor = System.Drawing.Color.White
        Me.txtSearchBySymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchBySymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSearchBySymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSearchBySymbol.Location = New System.Drawing.Point(240, 15)
        Me.txtSearchBySymbol.Name = "txtSearchBySymbol"
        Me.txtSearchBySymbol.Size = New System.Drawing.Size(88, 20)
        Me.txtSearchBySymbol.TabIndex = 1
        Me.txtSearchBySymbol.Text = ""
        '
        'lblSearchBysymbol
        '
        Me.lblSearchBysymbol.AutoSize = True
        Me.lblSearchBysymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSearchBysymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSearchBysymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSearchBysymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSearchBysymbol.Location = New System.Drawing.Point(192, 19)
        Me.lblSearchBysymbol.Name = "lblSearchBysymbol"
        Me.lblSearchBysymbol.Size = New System.Drawing.Size(42, 16)
        Me.lblSearchBysymbol.SkipBackColorOverride = False
        Me.lblSearchBysymbol.SkipFontOverride = False
        Me.lblSearchBysymbol.SkipForeColorOverride = False
        Me.lblSearchBysymbol.TabIndex = 12
        Me.lblSearchBysymbol.Text = "Symbol"
        Me.lblSearchBysymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClearAll
        '
        Me.btnClearAll.ChangeBackGroundImageAtRunTime = False
        Me.btnClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearAll.Location = New System.Drawing.Point(256, 40)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.OverrideForeColor = False
        Me.btnClearAll.Size = New System.Drawing.Size(72, 20)
        Me.btnClearAll.TabIndex = 3
        Me.btnClearAll.Text = "Clear All"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(336, 16)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(72, 20)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = "Find"
        '
        'txtSearchByLocation
        '
        Me.txtSearchByLocation.BackColor = System.Drawing.Color.White
        Me.txtSearchByLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchByLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSearchByLocation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSearchByLocation.Location = New System.Drawing.Point(92, 15)
        Me.txtSearchByLocation.Name = "txtSearchByLocation"
        Me.txtSearchByLocation.Size = New System.Drawing.Size(88, 20)
        Me.txtSearchByLocation.TabIndex = 0
        Me.txtSearchByLocation.Text = ""
        '
        'lblSearchByLocation
        '
        Me.lblSearchByLocation.AutoSize = True
        Me.lblSearchByLocation.BackColor = System.Drawing.SystemColors.Control
        Me.lblSearchByLocation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSearchByLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSearchByLocation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSearchByLocation.Location = New System.Drawing.Point(8, 19)
        Me.lblSearchByLocation.Name = "lblSearchByLocation"
        Me.lblSearchByLocation.Size = New System.Drawing.Size(80, 16)
        Me.lblSearchByLocation.SkipBackColorOverride = False
        Me.lblSearchByLocation.SkipFontOverride = False
        Me.lblSearchByLocation.SkipForeColorOverride = False
        Me.lblSearchByLocation.TabIndex = 2
        Me.lblSearchByLocation.Text = "Location Name"
        Me.lblSearchByLocation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExit
        '
        Me.btnExit.ChangeBackGroundImageAtRunTime = False
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnExit.Location = New System.Drawing.Point(336, 41)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.OverrideForeColor = False
        Me.btnExit.Size = New System.Drawing.Size(72, 20)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Exit"
        '
        'grpWarehouseDetails
        '
        Me.grpWarehouseDetails.BackColor = System.Drawing.SystemColors.Control
        Me.grpWarehouseDetails.Controls.Add(Me.txtDeleteFlag)
        Me.grpWarehouseDetails.Controls.Add(Me.txtSeries)
        Me.grpWarehouseDetails.Controls.Add(Me.txtSymbol)
        Me.grpWarehouseDetails.Controls.Add(Me.txtLocationName)
        Me.grpWarehouseDetails.Controls.Add(Me.txtWarehouseID)
        Me.grpWarehouseDetails.Controls.Add(Me.lblDeletFlag)
        Me.grpWarehouseDetails.Controls.Add(Me.lblSeriesFromserver)
        Me.grpWarehouseDetails.Controls.Add(Me.lblSymbolFromServer)
        Me.grpWarehouseDetails.Controls.Add(Me.lblLocationName)
        Me.grpWarehouseDetails.Controls.Add(Me.lblIDFromServer)
        Me.grpWarehouseDetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpWarehouseDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpWarehouseDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpWarehouseDetails.Location = New System.Drawing.Point(8, 260)
        Me.grpWarehouseDetails.Name = "grpWarehouseDetails"
        Me.grpWarehouseDetails.Size = New System.Drawing.Size(416, 108)
        Me.grpWarehouseDetails.SkipBackColorOverride = False
        Me.grpWarehouseDetails.SkipFontOverride = False
        Me.grpWarehouseDetails.SkipForeColorOverride = False
        Me.grpWarehouseDetails.TabIndex = 1
        Me.grpWarehouseDetails.TabStop = False
        Me.grpWarehouseDetails.Text = "Warehouse Details"
        '
        'txtDeleteFlag
        '
        Me.txtDeleteFlag.BackColor = System.Drawing.Color.White
        Me.txtDeleteFlag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDeleteFlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDeleteFlag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDeleteFlag.Location = New System.Drawing.Point(80, 74)
        Me.txtDeleteFlag.Name = "txtDeleteFlag"
        Me.txtDeleteFlag.Size = New System.Drawing.Size(80, 20)
        Me.txtDeleteFlag.TabIndex = 9
        Me.txtDeleteFlag.Text = ""
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSeries.Location = New System.Drawing.Point(256, 49)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(80, 20)
        Me.txtSeries.TabIndex = 8
        Me.txtSeries.Text = ""
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.Location = New System.Drawing.Point(256, 24)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(80, 20)
        Me.txtSymbol.TabIndex = 7
        Me.txtSymbol.Text = ""
        '
        'txtLocationName
        '
        Me.txtLocationName.BackColor = System.Drawing.Color.White
        Me.txtLocationName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLocationName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLocationName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLocationName.Location = New System.Drawing.Point(80, 49)
        Me.txtLocationName.Name = "txtLocationName"
        Me.txtLocationName.Size = New System.Drawing.Size(80, 20)
        Me.txtLocationName.TabIndex = 6
        Me.txtLocationName.Text = ""
        '
        'txtWarehouseID
        '
        Me.txtWarehouseID.BackColor = System.Drawing.Color.White
        Me.txtWarehouseID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWarehouseID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtWarehouseID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtWarehouseID.Location = New System.Drawing.Point(80, 24)
        Me.txtWarehouseID.Name = "txtWarehouseID"
        Me.txtWarehouseID.Size = New System.Drawing.Size(80, 20)
        Me.txtWarehouseID.TabIndex = 5
        Me.txtWarehouseID.Text = ""
        '
        'lblDeletFlag
        '
        Me.lblDeletFlag.AutoSize = True
        Me.lblDeletFlag.BackColor = System.Drawing.SystemColors.Control
        Me.lblDeletFlag.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDeletFlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDeletFlag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDeletFlag.Location = New System.Drawing.Point(8, 74)
        Me.lblDeletFlag.Name = "lblDeletFlag"
        Me.lblDeletFlag.Size = New System.Drawing.Size(62, 16)
        Me.lblDeletFlag.SkipBackColorOverride = False
        Me.lblDeletFlag.SkipFontOverride = False
        Me.lblDeletFlag.SkipForeColorOverride = False
        Me.lblDeletFlag.TabIndex = 4
        Me.lblDeletFlag.Text = "Delete Flag"
        Me.lblDeletFlag.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSeriesFromserver
        '
        Me.lblSeriesFromserver.AutoSize = True
        Me.lblSeriesFromserver.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeriesFromserver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeriesFromserver.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeriesFromserver.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeriesFromserver.Location = New System.Drawing.Point(176, 49)
        Me.lblSeriesFromserver.Name = "lblSeriesFromserver"
        Me.lblSeriesFromserver.Size = New System.Drawing.Size(36, 16)
        Me.lblSeriesFromserver.SkipBackColorOverride = False
        Me.lblSeriesFromserver.SkipFontOverride = False
        Me.lblSeriesFromserver.SkipForeColorOverride = False
        Me.lblSeriesFromserver.TabIndex = 3
        Me.lblSeriesFromserver.Text = "Series"
        Me.lblSeriesFromserver.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSymbolFromServer
        '
        Me.lblSymbolFromServer.AutoSize = True
        Me.lblSymbolFromServer.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbolFromServer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbolFromServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbolFromServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbolFromServer.Location = New System.Drawing.Point(176, 24)
        Me.lblSymbolFromServer.Name = "lblSymbolFromServer"
        Me.lblSymbolFromServer.Size = New System.Drawing.Size(42, 16)
        Me.lblSymbolFromServer.SkipBackColorOverride = False
        Me.lblSymbolFromServer.SkipFontOverride = False
        Me.lblSymbolFromServer.SkipForeColorOverride = False
        Me.lblSymbolFromServer.TabIndex = 2
        Me.lblSymbolFromServer.Text = "Symbol"
        Me.lblSymbolFromServer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLocationName
        '
        Me.lblLocationName.AutoSize = True
        Me.lblLocationName.BackColor = System.Drawing.SystemColors.Control
        Me.lblLocationName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLocationName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLocationName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLocationName.Location = New System.Drawing.Point(8, 49)
        Me.lblLocationName.Name = "lblLocationName"
        Me.lblLocationName.Size = New System.Drawing.Size(47, 16)
        Me.lblLocationName.SkipBackColorOverride = False
        Me.lblLocationName.SkipFontOverride = False
        Me.lblLocationName.SkipForeColorOverride = False
        Me.lblLocationName.TabIndex = 1
        Me.lblLocationName.Text = "Location"
        Me.lblLocationName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIDFromServer
        '
        Me.lblIDFromServer.AutoSize = True
        Me.lblIDFromServer.BackColor = System.Drawing.SystemColors.Control
        Me.lblIDFromServer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIDFromServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIDFromServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIDFromServer.Location = New System.Drawing.Point(8, 24)
        Me.lblIDFromServer.Name = "lblIDFromServer"
        Me.lblIDFromServer.Size = New System.Drawing.Size(61, 16)
        Me.lblIDFromServer.SkipBackColorOverride = False
        Me.lblIDFromServer.SkipFontOverride = False
        Me.lblIDFromServer.SkipForeColorOverride = False
        Me.lblIDFromServer.TabIndex = 0
        Me.lblIDFromServer.Text = "Location ID"
        Me.lblIDFromServer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmWareHouseNCDEX
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(432, 392)
        Me.Controls.Add(Me.grpSearchWarehouse)
        Me.Controls.Add(Me.grpWarehouseDetails)
        Me.MaximizeBox = False
        Me.MyText = "NCDEX WareHouse"
        Me.Name = "frmWareHouseNCDEX"
        Me.Text = "NCDEX WareHouse"
        Me.Controls.SetChildIndex(Me.grpWarehouseDetails, 0)
        Me.Controls.SetChildIndex(Me.grpSearchWarehouse, 0)
        Me.grpSearchWarehouse.ResumeLayout(False)
        Me.grpWarehouseDetails.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
