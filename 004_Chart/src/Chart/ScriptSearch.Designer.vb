Namespace Chart
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScriptSearch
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents pnlExchange As GUI.cmpPanel
    Friend WithEvents lblExch As System.Windows.Forms.Label
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents pnlMkt As GUI.cmpPanel
    Friend WithEvents lblMkt As System.Windows.Forms.Label
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents pnlSymbol As GUI.cmpPanel
    Friend WithEvents lblSymbol As System.Windows.Forms.Label
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents pnlSeries As GUI.cmpPanel
    Friend WithEvents lblSeries As System.Windows.Forms.Label
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents pnlGo As GUI.cmpPanel
    Friend WithEvents pnlIndices As GUI.cmpPanel
    Friend WithEvents chkIndices As GUI.cmpCheckbox
    Friend WithEvents btnGo As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlExchange = New GUI.cmpPanel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExch = New System.Windows.Forms.Label
        Me.pnlMkt = New GUI.cmpPanel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMkt = New System.Windows.Forms.Label
        Me.pnlSymbol = New GUI.cmpPanel(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.lblSymbol = New System.Windows.Forms.Label
        Me.pnlSeries = New GUI.cmpPanel(Me.components)
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.lblSeries = New System.Windows.Forms.Label
        Me.ctlContractSelector = New ContractSelector.ContractSelector
        Me.pnlGo = New GUI.cmpPanel(Me.components)
        Me.btnGo = New System.Windows.Forms.Button
        Me.pnlIndices = New GUI.cmpPanel(Me.components)
        Me.chkIndices = New GUI.cmpCheckbox(Me.components)
        Me.pnlExchange.SuspendLayout()
        Me.pnlMkt.SuspendLayout()
        Me.pnlSymbol.SuspendLayout()
        Me.pnlSeries.SuspendLayout()
        Me.pnlGo.SuspendLayout()
        Me.pnlIndices.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlExchange
        '
        Me.pnlExchange.BackColor = System.Drawing.SystemColors.Window
        Me.pnlExchange.Controls.Add(Me.cboExchange)
        Me.pnlExchange.Controls.Add(Me.lblExch)
        Me.pnlExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlExchange.Location = New System.Drawing.Point(65, 0)
        Me.pnlExchange.Name = "pnlExchange"
        Me.pnlExchange.Size = New System.Drawing.Size(96, 32)
        Me.pnlExchange.SkipBackColorOverride = False
        Me.pnlExchange.SkipForeColorOverride = False
        Me.pnlExchange.TabIndex = 0
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(32, -1)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(63, 21)
        Me.cboExchange.TabIndex = 3
        '
        'lblExch
        '
        Me.lblExch.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblExch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExch.Location = New System.Drawing.Point(0, 0)
        Me.lblExch.Name = "lblExch"
        Me.lblExch.Size = New System.Drawing.Size(32, 32)
        Me.lblExch.TabIndex = 0
        Me.lblExch.Text = "Exch"
        Me.lblExch.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlMkt
        '
        Me.pnlMkt.BackColor = System.Drawing.SystemColors.Window
        Me.pnlMkt.Controls.Add(Me.cboMarket)
        Me.pnlMkt.Controls.Add(Me.lblMkt)
        Me.pnlMkt.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMkt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMkt.Location = New System.Drawing.Point(161, 0)
        Me.pnlMkt.Name = "pnlMkt"
        Me.pnlMkt.Size = New System.Drawing.Size(105, 32)
        Me.pnlMkt.SkipBackColorOverride = False
        Me.pnlMkt.SkipForeColorOverride = False
        Me.pnlMkt.TabIndex = 1
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(24, 0)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(80, 21)
        Me.cboMarket.TabIndex = 4
        '
        'lblMkt
        '
        Me.lblMkt.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblMkt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMkt.Location = New System.Drawing.Point(0, 0)
        Me.lblMkt.Name = "lblMkt"
        Me.lblMkt.Size = New System.Drawing.Size(24, 32)
        Me.lblMkt.TabIndex = 0
        Me.lblMkt.Text = "Mkt"
        Me.lblMkt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlSymbol
        '
        Me.pnlSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSymbol.Controls.Add(Me.txtSymbol)
        Me.pnlSymbol.Controls.Add(Me.lblSymbol)
        Me.pnlSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSymbol.Location = New System.Drawing.Point(266, 0)
        Me.pnlSymbol.Name = "pnlSymbol"
        Me.pnlSymbol.Size = New System.Drawing.Size(189, 32)
        Me.pnlSymbol.SkipBackColorOverride = False
        Me.pnlSymbol.SkipForeColorOverride = False
        Me.pnlSymbol.TabIndex = 2
        '
        'txtSymbol
        '
        Me.txtSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(47, 1)
        Me.txtSymbol.MaxDropDownItems = 10
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(139, 21)
        Me.txtSymbol.TabIndex = 1
        '
        'lblSymbol
        '
        Me.lblSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSymbol.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSymbol.Location = New System.Drawing.Point(0, 0)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(44, 32)
        Me.lblSymbol.TabIndex = 0
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlSeries
        '
        Me.pnlSeries.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSeries.Controls.Add(Me.txtSeries)
        Me.pnlSeries.Controls.Add(Me.lblSeries)
        Me.pnlSeries.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSeries.Location = New System.Drawing.Point(455, 0)
        Me.pnlSeries.Name = "pnlSeries"
        Me.pnlSeries.Size = New System.Drawing.Size(78, 32)
        Me.pnlSeries.SkipBackColorOverride = False
        Me.pnlSeries.SkipForeColorOverride = False
        Me.pnlSeries.TabIndex = 3
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSeries.Location = New System.Drawing.Point(41, 0)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(33, 20)
        Me.txtSeries.TabIndex = 5
        '
        'lblSeries
        '
        Me.lblSeries.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSeries.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeries.Location = New System.Drawing.Point(0, 0)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(43, 32)
        Me.lblSeries.TabIndex = 0
        Me.lblSeries.Text = "Series"
        Me.lblSeries.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Window
        Me.ctlContractSelector.ChangeStrikeNOptionOnExpiryDate = "True"
        Me.ctlContractSelector.ContractSelectorResize = False
        Me.ctlContractSelector.ContractSymbol = New String(-1) {}
        Me.ctlContractSelector.CurrentToken = CType(0, Long)
        Me.ctlContractSelector.DisplayStrikePrice = "-1"
        Me.ctlContractSelector.Dock = System.Windows.Forms.DockStyle.Left
        Me.ctlContractSelector.ExpiryDate = ""
        Me.ctlContractSelector.ExpiryDates = Nothing
        Me.ctlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.InstrumentNames = Nothing
        Me.ctlContractSelector.IsBlankExpiryAllow = False
        Me.ctlContractSelector.Location = New System.Drawing.Point(533, 0)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.MCFMNF = ""
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.OptionType = ""
        Me.ctlContractSelector.RollOver = ""
        Me.ctlContractSelector.SelectFirstExpiryDate = False
        Me.ctlContractSelector.SetContractSelectorOwner = False
        Me.ctlContractSelector.ShowExpiryDate = True
        Me.ctlContractSelector.ShowInstrumentName = True
        Me.ctlContractSelector.ShowMultipleStrikePrice = False
        Me.ctlContractSelector.ShowNameInSymbol = False
        Me.ctlContractSelector.ShowOptionType = True
        Me.ctlContractSelector.ShowStrikePrice = True
        Me.ctlContractSelector.ShowSymbol = True
        Me.ctlContractSelector.Size = New System.Drawing.Size(696, 32)
        Me.ctlContractSelector.SkipOverride = False
        Me.ctlContractSelector.StrikePrices = Nothing
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.TabIndex = 4
        '
        'pnlGo
        '
        Me.pnlGo.BackColor = System.Drawing.SystemColors.Window
        Me.pnlGo.Controls.Add(Me.btnGo)
        Me.pnlGo.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlGo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlGo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlGo.Location = New System.Drawing.Point(1229, 0)
        Me.pnlGo.Name = "pnlGo"
        Me.pnlGo.Size = New System.Drawing.Size(47, 32)
        Me.pnlGo.SkipBackColorOverride = False
        Me.pnlGo.SkipForeColorOverride = False
        Me.pnlGo.TabIndex = 5
        '
        'btnGo
        '
        Me.btnGo.Location = New System.Drawing.Point(0, 6)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(34, 20)
        Me.btnGo.TabIndex = 6
        Me.btnGo.Text = "Go"
        '
        'pnlIndices
        '
        Me.pnlIndices.BackColor = System.Drawing.SystemColors.Window
        Me.pnlIndices.Controls.Add(Me.chkIndices)
        Me.pnlIndices.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlIndices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlIndices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlIndices.Location = New System.Drawing.Point(0, 0)
        Me.pnlIndices.Name = "pnlIndices"
        Me.pnlIndices.Size = New System.Drawing.Size(65, 32)
        Me.pnlIndices.SkipBackColorOverride = False
        Me.pnlIndices.SkipForeColorOverride = False
        Me.pnlIndices.TabIndex = 6
        '
        'chkIndices
        '
        Me.chkIndices.AutoSize = True
        Me.chkIndices.BackColor = System.Drawing.SystemColors.Window
        Me.chkIndices.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkIndices.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkIndices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkIndices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIndices.Location = New System.Drawing.Point(0, 0)
        Me.chkIndices.Name = "chkIndices"
        Me.chkIndices.Size = New System.Drawing.Size(63, 32)
        Me.chkIndices.SkipBackColorOverride = False
        Me.chkIndices.SkipFontOverride = False
        Me.chkIndices.SkipForeColorOverride = False
        Me.chkIndices.TabIndex = 4
        Me.chkIndices.Text = "Indices "
        Me.chkIndices.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkIndices.UseVisualStyleBackColor = False
        '
        'ScriptSearch
        '
        Me.Controls.Add(Me.pnlGo)
        Me.Controls.Add(Me.ctlContractSelector)
        Me.Controls.Add(Me.pnlSeries)
        Me.Controls.Add(Me.pnlSymbol)
        Me.Controls.Add(Me.pnlMkt)
        Me.Controls.Add(Me.pnlExchange)
        Me.Controls.Add(Me.pnlIndices)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "ScriptSearch"
        Me.Size = New System.Drawing.Size(1088, 32)
        Me.pnlExchange.ResumeLayout(False)
        Me.pnlMkt.ResumeLayout(False)
        Me.pnlSymbol.ResumeLayout(False)
        Me.pnlSeries.ResumeLayout(False)
        Me.pnlSeries.PerformLayout()
        Me.pnlGo.ResumeLayout(False)
        Me.pnlIndices.ResumeLayout(False)
        Me.pnlIndices.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
