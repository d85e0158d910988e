Partial Class frmMasters
    Inherits GUI.cmpForm

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

#Region "windows Forms Designer Controls"

    Friend WithEvents pnlSelection As GUI.cmpPanel
    Friend WithEvents lblMWselection As System.Windows.Forms.Label
    Friend WithEvents cmbMarketWatch As GUI.cmpCombobox
    Friend WithEvents lblBackOffIDSelection As System.Windows.Forms.Label
    Friend WithEvents ctlBackOffice As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents CmpPanel1 As GUI.cmpPanel
    Friend WithEvents CmpTextbox1 As GUI.cmpTextbox
    Friend WithEvents pnl1 As GUI.cmpPanel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnl2 As GUI.cmpPanel
    Friend WithEvents SplitterPnl21 As System.Windows.Forms.Splitter
    Friend WithEvents SplitterPnl1 As System.Windows.Forms.Splitter
    Friend WithEvents pnl As GUI.cmpPanel
    Friend WithEvents Splitterpnl22 As System.Windows.Forms.Splitter
    Friend WithEvents SplitterPnl23 As System.Windows.Forms.Splitter
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblsymbol As System.Windows.Forms.Label
    Friend WithEvents pnlTrd As GUI.cmpPanel
    Friend WithEvents pnlMW As GUI.cmpPanel
    Friend WithEvents pnlDP As GUI.cmpPanel
    Friend WithEvents pnlOrd As GUI.cmpPanel
    Friend WithEvents pnlNet As GUI.cmpPanel
    Friend WithEvents pnlMargin As GUI.cmpPanel
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents cmbExchanges As GUI.cmpCombobox
    Friend WithEvents lblMkt As System.Windows.Forms.Label
    Friend WithEvents cmbMarket As GUI.cmpCombobox
    Friend WithEvents lblExch As System.Windows.Forms.Label
    Friend WithEvents btnConfig As GUI.cmpButton
#End Region

#Region "Windows Form Designer generated code"

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlSelection = New GUI.cmpPanel(Me.components)
        Me.btnConfig = New GUI.cmpButton(Me.components)
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.lblsymbol = New System.Windows.Forms.Label
        Me.ctlBackOffice = New LoginBackOfficeIdControl.BackOffice
        Me.CmpPanel1 = New GUI.cmpPanel(Me.components)
        Me.CmpTextbox1 = New GUI.cmpTextbox(Me.components)
        Me.lblBackOffIDSelection = New System.Windows.Forms.Label
        Me.cmbMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMkt = New System.Windows.Forms.Label
        Me.cmbExchanges = New GUI.cmpCombobox(Me.components)
        Me.lblExch = New System.Windows.Forms.Label
        Me.cmbMarketWatch = New GUI.cmpCombobox(Me.components)
        Me.lblMWselection = New System.Windows.Forms.Label
        Me.pnl = New GUI.cmpPanel(Me.components)
        Me.pnl2 = New GUI.cmpPanel(Me.components)
        Me.pnlDP = New GUI.cmpPanel(Me.components)
        Me.SplitterPnl23 = New System.Windows.Forms.Splitter
        Me.pnlOrd = New GUI.cmpPanel(Me.components)
        Me.Splitterpnl22 = New System.Windows.Forms.Splitter
        Me.pnlTrd = New GUI.cmpPanel(Me.components)
        Me.SplitterPnl21 = New System.Windows.Forms.Splitter
        Me.pnlNet = New GUI.cmpPanel(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.pnl1 = New GUI.cmpPanel(Me.components)
        Me.pnlMargin = New GUI.cmpPanel(Me.components)
        Me.SplitterPnl1 = New System.Windows.Forms.Splitter
        Me.pnlMW = New GUI.cmpPanel(Me.components)
        Me.pnlSelection.SuspendLayout()
        Me.ctlBackOffice.SuspendLayout()
        Me.CmpPanel1.SuspendLayout()
        Me.pnl.SuspendLayout()
        Me.pnl2.SuspendLayout()
        Me.pnl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 527)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(976, 22)
        '
        'pnlSelection
        '
        Me.pnlSelection.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSelection.Controls.Add(Me.btnConfig)
        Me.pnlSelection.Controls.Add(Me.btnRefresh)
        Me.pnlSelection.Controls.Add(Me.txtSymbol)
        Me.pnlSelection.Controls.Add(Me.lblsymbol)
        Me.pnlSelection.Controls.Add(Me.ctlBackOffice)
        Me.pnlSelection.Controls.Add(Me.lblBackOffIDSelection)
        Me.pnlSelection.Controls.Add(Me.cmbMarket)
        Me.pnlSelection.Controls.Add(Me.lblMkt)
        Me.pnlSelection.Controls.Add(Me.cmbExchanges)
        Me.pnlSelection.Controls.Add(Me.lblExch)
        Me.pnlSelection.Controls.Add(Me.cmbMarketWatch)
        Me.pnlSelection.Controls.Add(Me.lblMWselection)
        Me.pnlSelection.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSelection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSelection.Location = New System.Drawing.Point(0, 0)
        Me.pnlSelection.Name = "pnlSelection"
        Me.pnlSelection.Size = New System.Drawing.Size(976, 21)
        Me.pnlSelection.SkipBackColorOverride = False
        Me.pnlSelection.TabIndex = 0
        '
        'btnConfig
        '
        Me.btnConfig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConfig.ChangeBackGroundImageAtRunTime = False
        Me.btnConfig.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnConfig.Location = New System.Drawing.Point(885, 0)
        Me.btnConfig.Name = "btnConfig"
        Me.btnConfig.OverrideForeColor = False
        Me.btnConfig.Size = New System.Drawing.Size(91, 21)
        Me.btnConfig.TabIndex = 7
        Me.btnConfig.TabStop = False
        Me.btnConfig.Text = "Configure HomePage"
        '
        'btnRefresh
        '
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(830, 0)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(55, 21)
        Me.btnRefresh.TabIndex = 6
        Me.btnRefresh.TabStop = False
        Me.btnRefresh.Text = "Refresh"
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.Location = New System.Drawing.Point(732, 0)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(98, 21)
        Me.txtSymbol.TabIndex = 5
        '
        'lblsymbol
        '
        Me.lblsymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblsymbol.Location = New System.Drawing.Point(689, 0)
        Me.lblsymbol.Name = "lblsymbol"
        Me.lblsymbol.Size = New System.Drawing.Size(43, 21)
        Me.lblsymbol.TabIndex = 14
        Me.lblsymbol.Text = "Symbol"
        Me.lblsymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlBackOffice
        '
        Me.ctlBackOffice.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOffice.Controls.Add(Me.CmpPanel1)
        Me.ctlBackOffice.Dock = System.Windows.Forms.DockStyle.Left
        Me.ctlBackOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOffice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOffice.Location = New System.Drawing.Point(535, 0)
        Me.ctlBackOffice.LoginDetails = Nothing
        Me.ctlBackOffice.Name = "ctlBackOffice"
        Me.ctlBackOffice.ShowAccountPrefix = False
        Me.ctlBackOffice.Size = New System.Drawing.Size(154, 21)
        Me.ctlBackOffice.SkipOverride = False
        Me.ctlBackOffice.TabIndex = 4
        Me.ctlBackOffice.UserId = 0
        '
        'CmpPanel1
        '
        Me.CmpPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel1.Controls.Add(Me.CmpTextbox1)
        Me.CmpPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel1.Location = New System.Drawing.Point(0, 0)
        Me.CmpPanel1.Name = "CmpPanel1"
        Me.CmpPanel1.Size = New System.Drawing.Size(160, 21)
        Me.CmpPanel1.SkipBackColorOverride = False
        Me.CmpPanel1.TabIndex = 2
        '
        'CmpTextbox1
        '
        Me.CmpTextbox1.BackColor = System.Drawing.Color.White
        Me.CmpTextbox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CmpTextbox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpTextbox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox1.Location = New System.Drawing.Point(0, 0)
        Me.CmpTextbox1.MaxLength = 10
        Me.CmpTextbox1.Name = "CmpTextbox1"
        Me.CmpTextbox1.Size = New System.Drawing.Size(160, 20)
        Me.CmpTextbox1.TabIndex = 3
        Me.CmpTextbox1.Text = ""
        '
        'lblBackOffIDSelection
        '
        Me.lblBackOffIDSelection.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblBackOffIDSelection.Location = New System.Drawing.Point(456, 0)
        Me.lblBackOffIDSelection.Name = "lblBackOffIDSelection"
        Me.lblBackOffIDSelection.Size = New System.Drawing.Size(79, 21)
        Me.lblBackOffIDSelection.TabIndex = 2
        Me.lblBackOffIDSelection.Text = "BackOffice ID"
        Me.lblBackOffIDSelection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbMarket
        '
        Me.cmbMarket.BackColor = System.Drawing.Color.White
        Me.cmbMarket.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMarket.Location = New System.Drawing.Point(366, 0)
        Me.cmbMarket.Name = "cmbMarket"
        Me.cmbMarket.Size = New System.Drawing.Size(90, 21)
        Me.cmbMarket.TabIndex = 3
        '
        'lblMkt
        '
        Me.lblMkt.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblMkt.Location = New System.Drawing.Point(323, 0)
        Me.lblMkt.Name = "lblMkt"
        Me.lblMkt.Size = New System.Drawing.Size(43, 21)
        Me.lblMkt.TabIndex = 19
        Me.lblMkt.Text = "Market"
        Me.lblMkt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbExchanges
        '
        Me.cmbExchanges.BackColor = System.Drawing.Color.White
        Me.cmbExchanges.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbExchanges.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExchanges.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbExchanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbExchanges.Location = New System.Drawing.Point(233, 0)
        Me.cmbExchanges.Name = "cmbExchanges"
        Me.cmbExchanges.Size = New System.Drawing.Size(90, 21)
        Me.cmbExchanges.TabIndex = 2
        '
        'lblExch
        '
        Me.lblExch.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblExch.Location = New System.Drawing.Point(176, 0)
        Me.lblExch.Name = "lblExch"
        Me.lblExch.Size = New System.Drawing.Size(57, 21)
        Me.lblExch.TabIndex = 22
        Me.lblExch.Text = "Exchange"
        Me.lblExch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbMarketWatch
        '
        Me.cmbMarketWatch.BackColor = System.Drawing.Color.White
        Me.cmbMarketWatch.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbMarketWatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarketWatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMarketWatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMarketWatch.Location = New System.Drawing.Point(76, 0)
        Me.cmbMarketWatch.Name = "cmbMarketWatch"
        Me.cmbMarketWatch.Size = New System.Drawing.Size(100, 21)
        Me.cmbMarketWatch.TabIndex = 1
        '
        'lblMWselection
        '
        Me.lblMWselection.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblMWselection.Location = New System.Drawing.Point(0, 0)
        Me.lblMWselection.Name = "lblMWselection"
        Me.lblMWselection.Size = New System.Drawing.Size(80, 21)
        Me.lblMWselection.TabIndex = 0
        Me.lblMWselection.Text = "Marketwatch"
        Me.lblMWselection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnl
        '
        Me.pnl.BackColor = System.Drawing.SystemColors.Control
        Me.pnl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl.Controls.Add(Me.pnl2)
        Me.pnl.Controls.Add(Me.Splitter1)
        Me.pnl.Controls.Add(Me.pnl1)
        Me.pnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl.Location = New System.Drawing.Point(0, 21)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(976, 506)
        Me.pnl.SkipBackColorOverride = False
        Me.pnl.TabIndex = 3
        '
        'pnl2
        '
        Me.pnl2.BackColor = System.Drawing.SystemColors.Control
        Me.pnl2.Controls.Add(Me.pnlDP)
        Me.pnl2.Controls.Add(Me.SplitterPnl23)
        Me.pnl2.Controls.Add(Me.pnlOrd)
        Me.pnl2.Controls.Add(Me.Splitterpnl22)
        Me.pnl2.Controls.Add(Me.pnlTrd)
        Me.pnl2.Controls.Add(Me.SplitterPnl21)
        Me.pnl2.Controls.Add(Me.pnlNet)
        Me.pnl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnl2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl2.Location = New System.Drawing.Point(515, 0)
        Me.pnl2.Name = "pnl2"
        Me.pnl2.Size = New System.Drawing.Size(459, 504)
        Me.pnl2.SkipBackColorOverride = False
        Me.pnl2.TabIndex = 2
        '
        'pnlDP
        '
        Me.pnlDP.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlDP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlDP.Location = New System.Drawing.Point(0, 476)
        Me.pnlDP.Name = "pnlDP"
        Me.pnlDP.Size = New System.Drawing.Size(459, 28)
        Me.pnlDP.SkipBackColorOverride = False
        Me.pnlDP.TabIndex = 6
        '
        'SplitterPnl23
        '
        Me.SplitterPnl23.BackColor = System.Drawing.SystemColors.GrayText
        Me.SplitterPnl23.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterPnl23.Location = New System.Drawing.Point(0, 473)
        Me.SplitterPnl23.Name = "SplitterPnl23"
        Me.SplitterPnl23.Size = New System.Drawing.Size(459, 3)
        Me.SplitterPnl23.TabIndex = 5
        Me.SplitterPnl23.TabStop = False
        '
        'pnlOrd
        '
        Me.pnlOrd.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOrd.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOrd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlOrd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlOrd.Location = New System.Drawing.Point(0, 323)
        Me.pnlOrd.Name = "pnlOrd"
        Me.pnlOrd.Size = New System.Drawing.Size(459, 150)
        Me.pnlOrd.SkipBackColorOverride = False
        Me.pnlOrd.TabIndex = 4
        '
        'Splitterpnl22
        '
        Me.Splitterpnl22.BackColor = System.Drawing.SystemColors.GrayText
        Me.Splitterpnl22.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitterpnl22.Location = New System.Drawing.Point(0, 320)
        Me.Splitterpnl22.Name = "Splitterpnl22"
        Me.Splitterpnl22.Size = New System.Drawing.Size(459, 3)
        Me.Splitterpnl22.TabIndex = 3
        Me.Splitterpnl22.TabStop = False
        '
        'pnlTrd
        '
        Me.pnlTrd.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTrd.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTrd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTrd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTrd.Location = New System.Drawing.Point(0, 163)
        Me.pnlTrd.Name = "pnlTrd"
        Me.pnlTrd.Size = New System.Drawing.Size(459, 157)
        Me.pnlTrd.SkipBackColorOverride = False
        Me.pnlTrd.TabIndex = 2
        '
        'SplitterPnl21
        '
        Me.SplitterPnl21.BackColor = System.Drawing.SystemColors.GrayText
        Me.SplitterPnl21.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterPnl21.Location = New System.Drawing.Point(0, 160)
        Me.SplitterPnl21.Name = "SplitterPnl21"
        Me.SplitterPnl21.Size = New System.Drawing.Size(459, 3)
        Me.SplitterPnl21.TabIndex = 1
        Me.SplitterPnl21.TabStop = False
        '
        'pnlNet
        '
        Me.pnlNet.BackColor = System.Drawing.SystemColors.Control
        Me.pnlNet.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlNet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlNet.Location = New System.Drawing.Point(0, 0)
        Me.pnlNet.Name = "pnlNet"
        Me.pnlNet.Size = New System.Drawing.Size(459, 160)
        Me.pnlNet.SkipBackColorOverride = False
        Me.pnlNet.TabIndex = 0
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.GrayText
        Me.Splitter1.Location = New System.Drawing.Point(512, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 504)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'pnl1
        '
        Me.pnl1.BackColor = System.Drawing.SystemColors.Control
        Me.pnl1.Controls.Add(Me.pnlMargin)
        Me.pnl1.Controls.Add(Me.SplitterPnl1)
        Me.pnl1.Controls.Add(Me.pnlMW)
        Me.pnl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnl1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl1.Location = New System.Drawing.Point(0, 0)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(512, 504)
        Me.pnl1.SkipBackColorOverride = False
        Me.pnl1.TabIndex = 0
        '
        'pnlMargin
        '
        Me.pnlMargin.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMargin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMargin.Location = New System.Drawing.Point(0, 371)
        Me.pnlMargin.Name = "pnlMargin"
        Me.pnlMargin.Size = New System.Drawing.Size(512, 133)
        Me.pnlMargin.SkipBackColorOverride = False
        Me.pnlMargin.TabIndex = 2
        '
        'SplitterPnl1
        '
        Me.SplitterPnl1.BackColor = System.Drawing.SystemColors.GrayText
        Me.SplitterPnl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterPnl1.Location = New System.Drawing.Point(0, 368)
        Me.SplitterPnl1.Name = "SplitterPnl1"
        Me.SplitterPnl1.Size = New System.Drawing.Size(512, 3)
        Me.SplitterPnl1.TabIndex = 1
        Me.SplitterPnl1.TabStop = False
        '
        'pnlMW
        '
        Me.pnlMW.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMW.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMW.Location = New System.Drawing.Point(0, 0)
        Me.pnlMW.Name = "pnlMW"
        Me.pnlMW.Size = New System.Drawing.Size(512, 368)
        Me.pnlMW.SkipBackColorOverride = False
        Me.pnlMW.TabIndex = 0
        '
        'frmMasters
        '
        Me.AcceptButton = Me.btnRefresh
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(976, 549)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.pnlSelection)
        Me.Is_MultiFormOwner = True
        Me.KeyPreview = True
        Me.MyText = "My HomePage "
        Me.Name = "frmMasters"
        Me.ShowInTaskbar = False
        Me.Text = "My HomePage "
        Me.Controls.SetChildIndex(Me.pnlSelection, 0)
        Me.Controls.SetChildIndex(Me.pnl, 0)
        Me.pnlSelection.ResumeLayout(False)
        Me.ctlBackOffice.ResumeLayout(False)
        Me.CmpPanel1.ResumeLayout(False)
        Me.pnl.ResumeLayout(False)
        Me.pnl2.ResumeLayout(False)
        Me.pnl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
