Partial Class frmAuctionMBP
    Inherits GUI.cmpForm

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
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents pnlSecuritySearch As GUI.cmpPanel
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents grpZALVITRO As System.Windows.Forms.GroupBox
    Friend WithEvents lblZALVITROQuantity6 As System.Windows.Forms.Label
    Friend WithEvents lblZALVITROPrice6 As System.Windows.Forms.Label
    Friend WithEvents lblZALVITROPrice7 As System.Windows.Forms.Label
    Friend WithEvents lblZALVITROPrice8 As System.Windows.Forms.Label
    Friend WithEvents lblZALVITROQuantity7 As System.Windows.Forms.Label
    Friend WithEvents lblZALVITROQuantity8 As System.Windows.Forms.Label
    Friend WithEvents lblZALVITROPrice9 As System.Windows.Forms.Label
    Friend WithEvents lblZALVITROQuantity10 As System.Windows.Forms.Label
    Friend WithEvents lblZALVITROQuantity9 As System.Windows.Forms.Label
    Friend WithEvents lblZALVITROPrice10 As System.Windows.Forms.Label
    Friend WithEvents lblZALVITROSellPrice As System.Windows.Forms.Label
    Friend WithEvents lblZALVITROSellQty As System.Windows.Forms.Label
    Friend WithEvents pnlExMktGO As GUI.cmpPanel
    Friend WithEvents lblScriptCode As GUI.cmpLabel
    Friend WithEvents cboScripCode As GUI.AutoCompleteTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblAuctionQtyDisp As System.Windows.Forms.Label
    Friend WithEvents lblCeilingRateDisp As System.Windows.Forms.Label
    Friend WithEvents lblFloorRateDisp As System.Windows.Forms.Label
    Friend WithEvents lblLtpDisp As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblLowestRateDisp As System.Windows.Forms.Label
    Friend WithEvents lblPremDiscDisp As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblZALVITROPrice66 As System.Windows.Forms.Label
    Friend WithEvents lblZALVITROPrice1010 As System.Windows.Forms.Label
    Friend WithEvents lblZALVITROPrice99 As System.Windows.Forms.Label
    Friend WithEvents lblZALVITROPrice77 As System.Windows.Forms.Label
    Friend WithEvents lblZALVITROPrice88 As System.Windows.Forms.Label
    Friend WithEvents lblTotalOffQtyDisp As System.Windows.Forms.Label
    Friend WithEvents CmpGroupBox1 As GUI.cmpGroupBox
    Friend WithEvents lblFloorRateDisp1 As System.Windows.Forms.Label
    Friend WithEvents lblLtpDisp1 As System.Windows.Forms.Label
    Friend WithEvents lblPremDiscDisp1 As System.Windows.Forms.Label
    Friend WithEvents lblLowestRateDisp1 As System.Windows.Forms.Label
    Friend WithEvents lblCeilingRateDisp1 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.CmpGroupBox1 = New GUI.cmpGroupBox(Me.components)
        Me.lblFloorRateDisp1 = New System.Windows.Forms.Label
        Me.lblLtpDisp1 = New System.Windows.Forms.Label
        Me.lblPremDiscDisp1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblCeilingRateDisp1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblLowestRateDisp1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblLowestRateDisp = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblAuctionQtyDisp = New System.Windows.Forms.Label
        Me.lblCeilingRateDisp = New System.Windows.Forms.Label
        Me.lblPremDiscDisp = New System.Windows.Forms.Label
        Me.lblFloorRateDisp = New System.Windows.Forms.Label
        Me.lblLtpDisp = New System.Windows.Forms.Label
        Me.pnlExMktGO = New GUI.cmpPanel(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.grpZALVITRO = New System.Windows.Forms.GroupBox
        Me.lblZALVITROPrice88 = New System.Windows.Forms.Label
        Me.lblZALVITROPrice77 = New System.Windows.Forms.Label
        Me.lblZALVITROPrice99 = New System.Windows.Forms.Label
        Me.lblZALVITROPrice1010 = New System.Windows.Forms.Label
        Me.lblZALVITROPrice66 = New System.Windows.Forms.Label
        Me.lblZALVITROQuantity6 = New System.Windows.Forms.Label
        Me.lblZALVITROPrice6 = New System.Windows.Forms.Label
        Me.lblZALVITROPrice7 = New System.Windows.Forms.Label
        Me.lblTotalOffQtyDisp = New System.Windows.Forms.Label
        Me.lblZALVITROPrice8 = New System.Windows.Forms.Label
        Me.lblZALVITROQuantity7 = New System.Windows.Forms.Label
        Me.lblZALVITROQuantity8 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.lblZALVITROPrice9 = New System.Windows.Forms.Label
        Me.lblZALVITROQuantity10 = New System.Windows.Forms.Label
        Me.lblZALVITROQuantity9 = New System.Windows.Forms.Label
        Me.lblZALVITROPrice10 = New System.Windows.Forms.Label
        Me.lblZALVITROSellPrice = New System.Windows.Forms.Label
        Me.lblZALVITROSellQty = New System.Windows.Forms.Label
        Me.pnlSecuritySearch = New GUI.cmpPanel(Me.components)
        Me.cboScripCode = New GUI.AutoCompleteTextBox
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.lblScriptCode = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.pnlSearch.SuspendLayout()
        Me.CmpGroupBox1.SuspendLayout()
        Me.pnlExMktGO.SuspendLayout()
        Me.grpZALVITRO.SuspendLayout()
        Me.pnlSecuritySearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSearch.Controls.Add(Me.CmpGroupBox1)
        Me.pnlSearch.Controls.Add(Me.pnlExMktGO)
        Me.pnlSearch.Controls.Add(Me.grpZALVITRO)
        Me.pnlSearch.Controls.Add(Me.pnlSecuritySearch)
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(443, 148)
        Me.pnlSearch.SkipBackColorOverride = False
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 1
        '
        'CmpGroupBox1
        '
        Me.CmpGroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpGroupBox1.Controls.Add(Me.lblFloorRateDisp1)
        Me.CmpGroupBox1.Controls.Add(Me.lblLtpDisp1)
        Me.CmpGroupBox1.Controls.Add(Me.lblPremDiscDisp1)
        Me.CmpGroupBox1.Controls.Add(Me.Label1)
        Me.CmpGroupBox1.Controls.Add(Me.lblCeilingRateDisp1)
        Me.CmpGroupBox1.Controls.Add(Me.Label8)
        Me.CmpGroupBox1.Controls.Add(Me.lblLowestRateDisp1)
        Me.CmpGroupBox1.Controls.Add(Me.Label3)
        Me.CmpGroupBox1.Controls.Add(Me.lblLowestRateDisp)
        Me.CmpGroupBox1.Controls.Add(Me.Label12)
        Me.CmpGroupBox1.Controls.Add(Me.Label5)
        Me.CmpGroupBox1.Controls.Add(Me.Label7)
        Me.CmpGroupBox1.Controls.Add(Me.lblAuctionQtyDisp)
        Me.CmpGroupBox1.Controls.Add(Me.lblCeilingRateDisp)
        Me.CmpGroupBox1.Controls.Add(Me.lblPremDiscDisp)
        Me.CmpGroupBox1.Controls.Add(Me.lblFloorRateDisp)
        Me.CmpGroupBox1.Controls.Add(Me.lblLtpDisp)
        Me.CmpGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpGroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpGroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpGroupBox1.Location = New System.Drawing.Point(229, 31)
        Me.CmpGroupBox1.Name = "CmpGroupBox1"
        Me.CmpGroupBox1.Size = New System.Drawing.Size(200, 106)
        Me.CmpGroupBox1.SkipBackColorOverride = False
        Me.CmpGroupBox1.SkipFontOverride = False
        Me.CmpGroupBox1.SkipForeColorOverride = False
        Me.CmpGroupBox1.TabIndex = 119
        Me.CmpGroupBox1.TabStop = False
        '
        'lblFloorRateDisp1
        '
        Me.lblFloorRateDisp1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblFloorRateDisp1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFloorRateDisp1.ForeColor = System.Drawing.Color.Black
        Me.lblFloorRateDisp1.Location = New System.Drawing.Point(153, 57)
        Me.lblFloorRateDisp1.Name = "lblFloorRateDisp1"
        Me.lblFloorRateDisp1.Size = New System.Drawing.Size(39, 13)
        Me.lblFloorRateDisp1.TabIndex = 121
        Me.lblFloorRateDisp1.Tag = "11"
        Me.lblFloorRateDisp1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLtpDisp1
        '
        Me.lblLtpDisp1.BackColor = System.Drawing.Color.White
        Me.lblLtpDisp1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLtpDisp1.ForeColor = System.Drawing.Color.Black
        Me.lblLtpDisp1.Location = New System.Drawing.Point(153, 43)
        Me.lblLtpDisp1.Name = "lblLtpDisp1"
        Me.lblLtpDisp1.Size = New System.Drawing.Size(39, 13)
        Me.lblLtpDisp1.TabIndex = 120
        Me.lblLtpDisp1.Tag = "1"
        Me.lblLtpDisp1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPremDiscDisp1
        '
        Me.lblPremDiscDisp1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPremDiscDisp1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPremDiscDisp1.ForeColor = System.Drawing.Color.Black
        Me.lblPremDiscDisp1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPremDiscDisp1.Location = New System.Drawing.Point(153, 29)
        Me.lblPremDiscDisp1.Name = "lblPremDiscDisp1"
        Me.lblPremDiscDisp1.Size = New System.Drawing.Size(39, 13)
        Me.lblPremDiscDisp1.TabIndex = 119
        Me.lblPremDiscDisp1.Tag = "11"
        Me.lblPremDiscDisp1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(7, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 105
        Me.Label1.Tag = "2"
        Me.Label1.Text = "Prem/Disc"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCeilingRateDisp1
        '
        Me.lblCeilingRateDisp1.BackColor = System.Drawing.Color.White
        Me.lblCeilingRateDisp1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCeilingRateDisp1.Location = New System.Drawing.Point(153, 71)
        Me.lblCeilingRateDisp1.Name = "lblCeilingRateDisp1"
        Me.lblCeilingRateDisp1.Size = New System.Drawing.Size(39, 13)
        Me.lblCeilingRateDisp1.TabIndex = 118
        Me.lblCeilingRateDisp1.Tag = "1"
        Me.lblCeilingRateDisp1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(7, 55)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 12)
        Me.Label8.TabIndex = 76
        Me.Label8.Tag = "2"
        Me.Label8.Text = "Floor Rate"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLowestRateDisp1
        '
        Me.lblLowestRateDisp1.BackColor = System.Drawing.Color.White
        Me.lblLowestRateDisp1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLowestRateDisp1.Location = New System.Drawing.Point(153, 15)
        Me.lblLowestRateDisp1.Name = "lblLowestRateDisp1"
        Me.lblLowestRateDisp1.Size = New System.Drawing.Size(39, 13)
        Me.lblLowestRateDisp1.TabIndex = 117
        Me.lblLowestRateDisp1.Tag = "1"
        Me.lblLowestRateDisp1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(7, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 13)
        Me.Label3.TabIndex = 77
        Me.Label3.Tag = "2"
        Me.Label3.Text = "Ceiling Rate"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLowestRateDisp
        '
        Me.lblLowestRateDisp.BackColor = System.Drawing.Color.White
        Me.lblLowestRateDisp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLowestRateDisp.ForeColor = System.Drawing.Color.Black
        Me.lblLowestRateDisp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLowestRateDisp.Location = New System.Drawing.Point(109, 15)
        Me.lblLowestRateDisp.Name = "lblLowestRateDisp"
        Me.lblLowestRateDisp.Size = New System.Drawing.Size(44, 13)
        Me.lblLowestRateDisp.TabIndex = 89
        Me.lblLowestRateDisp.Tag = "1"
        Me.lblLowestRateDisp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Silver
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(7, 82)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 15)
        Me.Label12.TabIndex = 81
        Me.Label12.Tag = "2"
        Me.Label12.Text = "Auction Qty"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(7, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 12)
        Me.Label5.TabIndex = 82
        Me.Label5.Tag = "2"
        Me.Label5.Text = "Lowest Rate"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Silver
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(7, 42)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 12)
        Me.Label7.TabIndex = 75
        Me.Label7.Tag = "2"
        Me.Label7.Text = "LTP"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAuctionQtyDisp
        '
        Me.lblAuctionQtyDisp.BackColor = System.Drawing.Color.White
        Me.lblAuctionQtyDisp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuctionQtyDisp.ForeColor = System.Drawing.Color.Black
        Me.lblAuctionQtyDisp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAuctionQtyDisp.Location = New System.Drawing.Point(109, 85)
        Me.lblAuctionQtyDisp.Name = "lblAuctionQtyDisp"
        Me.lblAuctionQtyDisp.Size = New System.Drawing.Size(83, 13)
        Me.lblAuctionQtyDisp.TabIndex = 92
        Me.lblAuctionQtyDisp.Tag = "1"
        Me.lblAuctionQtyDisp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCeilingRateDisp
        '
        Me.lblCeilingRateDisp.BackColor = System.Drawing.Color.White
        Me.lblCeilingRateDisp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCeilingRateDisp.ForeColor = System.Drawing.Color.Black
        Me.lblCeilingRateDisp.Location = New System.Drawing.Point(109, 71)
        Me.lblCeilingRateDisp.Name = "lblCeilingRateDisp"
        Me.lblCeilingRateDisp.Size = New System.Drawing.Size(44, 13)
        Me.lblCeilingRateDisp.TabIndex = 86
        Me.lblCeilingRateDisp.Tag = "1"
        Me.lblCeilingRateDisp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPremDiscDisp
        '
        Me.lblPremDiscDisp.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPremDiscDisp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPremDiscDisp.ForeColor = System.Drawing.Color.Black
        Me.lblPremDiscDisp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPremDiscDisp.Location = New System.Drawing.Point(109, 29)
        Me.lblPremDiscDisp.Name = "lblPremDiscDisp"
        Me.lblPremDiscDisp.Size = New System.Drawing.Size(44, 13)
        Me.lblPremDiscDisp.TabIndex = 84
        Me.lblPremDiscDisp.Tag = "11"
        Me.lblPremDiscDisp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFloorRateDisp
        '
        Me.lblFloorRateDisp.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblFloorRateDisp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFloorRateDisp.ForeColor = System.Drawing.Color.Black
        Me.lblFloorRateDisp.Location = New System.Drawing.Point(109, 57)
        Me.lblFloorRateDisp.Name = "lblFloorRateDisp"
        Me.lblFloorRateDisp.Size = New System.Drawing.Size(44, 13)
        Me.lblFloorRateDisp.TabIndex = 85
        Me.lblFloorRateDisp.Tag = "11"
        Me.lblFloorRateDisp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLtpDisp
        '
        Me.lblLtpDisp.BackColor = System.Drawing.Color.White
        Me.lblLtpDisp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLtpDisp.ForeColor = System.Drawing.Color.Black
        Me.lblLtpDisp.Location = New System.Drawing.Point(109, 43)
        Me.lblLtpDisp.Name = "lblLtpDisp"
        Me.lblLtpDisp.Size = New System.Drawing.Size(44, 13)
        Me.lblLtpDisp.TabIndex = 83
        Me.lblLtpDisp.Tag = "1"
        Me.lblLtpDisp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlExMktGO
        '
        Me.pnlExMktGO.BackColor = System.Drawing.SystemColors.Control
        Me.pnlExMktGO.Controls.Add(Me.lblMarket)
        Me.pnlExMktGO.Controls.Add(Me.cboMarket)
        Me.pnlExMktGO.Controls.Add(Me.btnFind)
        Me.pnlExMktGO.Controls.Add(Me.lblExchange)
        Me.pnlExMktGO.Controls.Add(Me.cboExchange)
        Me.pnlExMktGO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExMktGO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlExMktGO.Location = New System.Drawing.Point(13, -2)
        Me.pnlExMktGO.Name = "pnlExMktGO"
        Me.pnlExMktGO.Size = New System.Drawing.Size(176, 28)
        Me.pnlExMktGO.SkipBackColorOverride = False
        Me.pnlExMktGO.SkipForeColorOverride = False
        Me.pnlExMktGO.TabIndex = 0
        Me.pnlExMktGO.Visible = False
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(80, 6)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(25, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 23
        Me.lblMarket.Text = "Mkt"
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(104, 6)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(72, 21)
        Me.cboMarket.TabIndex = 1
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(208, 6)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(32, 12)
        Me.btnFind.TabIndex = 24
        Me.btnFind.TabStop = False
        Me.btnFind.Text = "Go"
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(1, 6)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(19, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 22
        Me.lblExchange.Text = "Ex"
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(19, 6)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(61, 21)
        Me.cboExchange.TabIndex = 0
        '
        'grpZALVITRO
        '
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROPrice88)
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROPrice77)
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROPrice99)
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROPrice1010)
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROPrice66)
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROQuantity6)
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROPrice6)
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROPrice7)
        Me.grpZALVITRO.Controls.Add(Me.lblTotalOffQtyDisp)
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROPrice8)
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROQuantity7)
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROQuantity8)
        Me.grpZALVITRO.Controls.Add(Me.Label25)
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROPrice9)
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROQuantity10)
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROQuantity9)
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROPrice10)
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROSellPrice)
        Me.grpZALVITRO.Controls.Add(Me.lblZALVITROSellQty)
        Me.grpZALVITRO.Location = New System.Drawing.Point(12, 31)
        Me.grpZALVITRO.Name = "grpZALVITRO"
        Me.grpZALVITRO.Size = New System.Drawing.Size(209, 112)
        Me.grpZALVITRO.TabIndex = 26
        Me.grpZALVITRO.TabStop = False
        Me.grpZALVITRO.Text = "Best Offer Rates"
        '
        'lblZALVITROPrice88
        '
        Me.lblZALVITROPrice88.BackColor = System.Drawing.Color.White
        Me.lblZALVITROPrice88.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZALVITROPrice88.Location = New System.Drawing.Point(56, 53)
        Me.lblZALVITROPrice88.Name = "lblZALVITROPrice88"
        Me.lblZALVITROPrice88.Size = New System.Drawing.Size(45, 12)
        Me.lblZALVITROPrice88.TabIndex = 16
        Me.lblZALVITROPrice88.Tag = "1"
        Me.lblZALVITROPrice88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblZALVITROPrice77
        '
        Me.lblZALVITROPrice77.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblZALVITROPrice77.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZALVITROPrice77.Location = New System.Drawing.Point(56, 40)
        Me.lblZALVITROPrice77.Name = "lblZALVITROPrice77"
        Me.lblZALVITROPrice77.Size = New System.Drawing.Size(45, 12)
        Me.lblZALVITROPrice77.TabIndex = 15
        Me.lblZALVITROPrice77.Tag = "1"
        Me.lblZALVITROPrice77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblZALVITROPrice99
        '
        Me.lblZALVITROPrice99.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblZALVITROPrice99.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZALVITROPrice99.Location = New System.Drawing.Point(56, 66)
        Me.lblZALVITROPrice99.Name = "lblZALVITROPrice99"
        Me.lblZALVITROPrice99.Size = New System.Drawing.Size(45, 12)
        Me.lblZALVITROPrice99.TabIndex = 14
        Me.lblZALVITROPrice99.Tag = "1"
        Me.lblZALVITROPrice99.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblZALVITROPrice1010
        '
        Me.lblZALVITROPrice1010.BackColor = System.Drawing.Color.White
        Me.lblZALVITROPrice1010.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZALVITROPrice1010.Location = New System.Drawing.Point(56, 79)
        Me.lblZALVITROPrice1010.Name = "lblZALVITROPrice1010"
        Me.lblZALVITROPrice1010.Size = New System.Drawing.Size(45, 12)
        Me.lblZALVITROPrice1010.TabIndex = 13
        Me.lblZALVITROPrice1010.Tag = "1"
        Me.lblZALVITROPrice1010.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblZALVITROPrice66
        '
        Me.lblZALVITROPrice66.BackColor = System.Drawing.Color.White
        Me.lblZALVITROPrice66.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZALVITROPrice66.Location = New System.Drawing.Point(56, 27)
        Me.lblZALVITROPrice66.Name = "lblZALVITROPrice66"
        Me.lblZALVITROPrice66.Size = New System.Drawing.Size(45, 12)
        Me.lblZALVITROPrice66.TabIndex = 12
        Me.lblZALVITROPrice66.Tag = "1"
        Me.lblZALVITROPrice66.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblZALVITROQuantity6
        '
        Me.lblZALVITROQuantity6.BackColor = System.Drawing.Color.White
        Me.lblZALVITROQuantity6.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblZALVITROQuantity6.Location = New System.Drawing.Point(102, 27)
        Me.lblZALVITROQuantity6.Name = "lblZALVITROQuantity6"
        Me.lblZALVITROQuantity6.Size = New System.Drawing.Size(92, 12)
        Me.lblZALVITROQuantity6.TabIndex = 3
        Me.lblZALVITROQuantity6.Tag = "2"
        Me.lblZALVITROQuantity6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZALVITROPrice6
        '
        Me.lblZALVITROPrice6.BackColor = System.Drawing.Color.White
        Me.lblZALVITROPrice6.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblZALVITROPrice6.Location = New System.Drawing.Point(12, 27)
        Me.lblZALVITROPrice6.Name = "lblZALVITROPrice6"
        Me.lblZALVITROPrice6.Size = New System.Drawing.Size(44, 12)
        Me.lblZALVITROPrice6.TabIndex = 3
        Me.lblZALVITROPrice6.Tag = "2"
        Me.lblZALVITROPrice6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZALVITROPrice7
        '
        Me.lblZALVITROPrice7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblZALVITROPrice7.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblZALVITROPrice7.Location = New System.Drawing.Point(12, 40)
        Me.lblZALVITROPrice7.Name = "lblZALVITROPrice7"
        Me.lblZALVITROPrice7.Size = New System.Drawing.Size(44, 12)
        Me.lblZALVITROPrice7.TabIndex = 3
        Me.lblZALVITROPrice7.Tag = "2"
        Me.lblZALVITROPrice7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalOffQtyDisp
        '
        Me.lblTotalOffQtyDisp.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTotalOffQtyDisp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalOffQtyDisp.ForeColor = System.Drawing.Color.Black
        Me.lblTotalOffQtyDisp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTotalOffQtyDisp.Location = New System.Drawing.Point(102, 93)
        Me.lblTotalOffQtyDisp.Name = "lblTotalOffQtyDisp"
        Me.lblTotalOffQtyDisp.Size = New System.Drawing.Size(92, 13)
        Me.lblTotalOffQtyDisp.TabIndex = 92
        Me.lblTotalOffQtyDisp.Tag = "11"
        Me.lblTotalOffQtyDisp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZALVITROPrice8
        '
        Me.lblZALVITROPrice8.BackColor = System.Drawing.Color.White
        Me.lblZALVITROPrice8.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblZALVITROPrice8.Location = New System.Drawing.Point(12, 53)
        Me.lblZALVITROPrice8.Name = "lblZALVITROPrice8"
        Me.lblZALVITROPrice8.Size = New System.Drawing.Size(44, 12)
        Me.lblZALVITROPrice8.TabIndex = 3
        Me.lblZALVITROPrice8.Tag = "2"
        Me.lblZALVITROPrice8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZALVITROQuantity7
        '
        Me.lblZALVITROQuantity7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblZALVITROQuantity7.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblZALVITROQuantity7.Location = New System.Drawing.Point(102, 40)
        Me.lblZALVITROQuantity7.Name = "lblZALVITROQuantity7"
        Me.lblZALVITROQuantity7.Size = New System.Drawing.Size(92, 12)
        Me.lblZALVITROQuantity7.TabIndex = 3
        Me.lblZALVITROQuantity7.Tag = "2"
        Me.lblZALVITROQuantity7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZALVITROQuantity8
        '
        Me.lblZALVITROQuantity8.BackColor = System.Drawing.Color.White
        Me.lblZALVITROQuantity8.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblZALVITROQuantity8.Location = New System.Drawing.Point(102, 53)
        Me.lblZALVITROQuantity8.Name = "lblZALVITROQuantity8"
        Me.lblZALVITROQuantity8.Size = New System.Drawing.Size(92, 12)
        Me.lblZALVITROQuantity8.TabIndex = 3
        Me.lblZALVITROQuantity8.Tag = "2"
        Me.lblZALVITROQuantity8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Silver
        Me.Label25.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(11, 94)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(92, 13)
        Me.Label25.TabIndex = 81
        Me.Label25.Tag = "2"
        Me.Label25.Text = "Total off Qty"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblZALVITROPrice9
        '
        Me.lblZALVITROPrice9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblZALVITROPrice9.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblZALVITROPrice9.Location = New System.Drawing.Point(12, 66)
        Me.lblZALVITROPrice9.Name = "lblZALVITROPrice9"
        Me.lblZALVITROPrice9.Size = New System.Drawing.Size(44, 12)
        Me.lblZALVITROPrice9.TabIndex = 3
        Me.lblZALVITROPrice9.Tag = "2"
        Me.lblZALVITROPrice9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZALVITROQuantity10
        '
        Me.lblZALVITROQuantity10.BackColor = System.Drawing.Color.White
        Me.lblZALVITROQuantity10.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblZALVITROQuantity10.Location = New System.Drawing.Point(102, 79)
        Me.lblZALVITROQuantity10.Name = "lblZALVITROQuantity10"
        Me.lblZALVITROQuantity10.Size = New System.Drawing.Size(92, 12)
        Me.lblZALVITROQuantity10.TabIndex = 3
        Me.lblZALVITROQuantity10.Tag = "2"
        Me.lblZALVITROQuantity10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZALVITROQuantity9
        '
        Me.lblZALVITROQuantity9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblZALVITROQuantity9.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblZALVITROQuantity9.Location = New System.Drawing.Point(102, 66)
        Me.lblZALVITROQuantity9.Name = "lblZALVITROQuantity9"
        Me.lblZALVITROQuantity9.Size = New System.Drawing.Size(92, 12)
        Me.lblZALVITROQuantity9.TabIndex = 3
        Me.lblZALVITROQuantity9.Tag = "2"
        Me.lblZALVITROQuantity9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZALVITROPrice10
        '
        Me.lblZALVITROPrice10.BackColor = System.Drawing.Color.White
        Me.lblZALVITROPrice10.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblZALVITROPrice10.Location = New System.Drawing.Point(12, 79)
        Me.lblZALVITROPrice10.Name = "lblZALVITROPrice10"
        Me.lblZALVITROPrice10.Size = New System.Drawing.Size(44, 12)
        Me.lblZALVITROPrice10.TabIndex = 3
        Me.lblZALVITROPrice10.Tag = "2"
        Me.lblZALVITROPrice10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZALVITROSellPrice
        '
        Me.lblZALVITROSellPrice.BackColor = System.Drawing.Color.Silver
        Me.lblZALVITROSellPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZALVITROSellPrice.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblZALVITROSellPrice.ForeColor = System.Drawing.Color.Black
        Me.lblZALVITROSellPrice.Location = New System.Drawing.Point(11, 14)
        Me.lblZALVITROSellPrice.Name = "lblZALVITROSellPrice"
        Me.lblZALVITROSellPrice.Size = New System.Drawing.Size(92, 13)
        Me.lblZALVITROSellPrice.TabIndex = 3
        Me.lblZALVITROSellPrice.Text = "Price"
        Me.lblZALVITROSellPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblZALVITROSellQty
        '
        Me.lblZALVITROSellQty.BackColor = System.Drawing.Color.Silver
        Me.lblZALVITROSellQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZALVITROSellQty.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblZALVITROSellQty.ForeColor = System.Drawing.Color.Black
        Me.lblZALVITROSellQty.Location = New System.Drawing.Point(101, 14)
        Me.lblZALVITROSellQty.Name = "lblZALVITROSellQty"
        Me.lblZALVITROSellQty.Size = New System.Drawing.Size(92, 13)
        Me.lblZALVITROSellQty.TabIndex = 3
        Me.lblZALVITROSellQty.Text = "Quantity"
        Me.lblZALVITROSellQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlSecuritySearch
        '
        Me.pnlSecuritySearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSecuritySearch.Controls.Add(Me.cboScripCode)
        Me.pnlSecuritySearch.Controls.Add(Me.txtSeries)
        Me.pnlSecuritySearch.Controls.Add(Me.txtSymbol)
        Me.pnlSecuritySearch.Controls.Add(Me.lblSeries)
        Me.pnlSecuritySearch.Controls.Add(Me.lblScriptCode)
        Me.pnlSecuritySearch.Controls.Add(Me.lblSymbol)
        Me.pnlSecuritySearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSecuritySearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSecuritySearch.Location = New System.Drawing.Point(12, 6)
        Me.pnlSecuritySearch.Name = "pnlSecuritySearch"
        Me.pnlSecuritySearch.Size = New System.Drawing.Size(409, 22)
        Me.pnlSecuritySearch.SkipBackColorOverride = False
        Me.pnlSecuritySearch.SkipForeColorOverride = False
        Me.pnlSecuritySearch.TabIndex = 20
        '
        'cboScripCode
        '
        Me.cboScripCode.BackColor = System.Drawing.Color.White
        Me.cboScripCode.Choices = New String(-1) {}
        Me.cboScripCode.ChoiceswithBlank = New String(-1) {}
        Me.cboScripCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboScripCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboScripCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboScripCode.IS_ReadOnly = False
        Me.cboScripCode.Items.AddRange(New Object() {"", "", "", "", "", ""})
        Me.cboScripCode.Location = New System.Drawing.Point(320, 0)
        Me.cboScripCode.Name = "cboScripCode"
        Me.cboScripCode.Size = New System.Drawing.Size(72, 21)
        Me.cboScripCode.TabIndex = 2
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSeries.Location = New System.Drawing.Point(210, 0)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(34, 20)
        Me.txtSeries.TabIndex = 1
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(78, 0)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(80, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.lblSeries.Location = New System.Drawing.Point(175, 1)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 13)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 6
        Me.lblSeries.Text = "Series"
        Me.lblSeries.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblScriptCode
        '
        Me.lblScriptCode.AutoSize = True
        Me.lblScriptCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblScriptCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblScriptCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.lblScriptCode.Location = New System.Drawing.Point(249, 1)
        Me.lblScriptCode.Name = "lblScriptCode"
        Me.lblScriptCode.Size = New System.Drawing.Size(59, 13)
        Me.lblScriptCode.SkipBackColorOverride = False
        Me.lblScriptCode.SkipFontOverride = False
        Me.lblScriptCode.SkipForeColorOverride = False
        Me.lblScriptCode.TabIndex = 2
        Me.lblScriptCode.Text = "Scrip Code"
        Me.lblScriptCode.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.lblSymbol.Location = New System.Drawing.Point(0, 1)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(79, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 2
        Me.lblSymbol.Text = "Symbol/Scrip"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmAuctionMBP
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(443, 150)
        Me.Controls.Add(Me.pnlSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(850, 352)
        Me.MinimizeBox = False
        Me.MyText = "Market Depth as per ECAST"
        Me.Name = "frmAuctionMBP"
        Me.ShowInTaskbar = False
        Me.Text = "Market Depth as per ECAST"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.CmpGroupBox1.ResumeLayout(False)
        Me.pnlExMktGO.ResumeLayout(False)
        Me.pnlExMktGO.PerformLayout()
        Me.grpZALVITRO.ResumeLayout(False)
        Me.pnlSecuritySearch.ResumeLayout(False)
        Me.pnlSecuritySearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
