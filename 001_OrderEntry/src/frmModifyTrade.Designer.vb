<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModifyTrade
    Inherits GUI.cmpForm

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblExch As GUI.cmpLabel
    Friend WithEvents lblTradeNoDisplay As GUI.cmpLabel
    Friend WithEvents lblSymbolDisplay As GUI.cmpLabel
    Friend WithEvents lblClientCode As GUI.cmpLabel
    Friend WithEvents lblTradeNo As GUI.cmpLabel
    Friend WithEvents lblQtyDisplay As GUI.cmpLabel
    Friend WithEvents lblQty As GUI.cmpLabel
    Friend WithEvents lblPriceDisplay As GUI.cmpLabel
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents lblOptTypeDisplay As GUI.cmpLabel
    Friend WithEvents lblOptType As GUI.cmpLabel
    Friend WithEvents lblStrikePriceDisplay As GUI.cmpLabel
    Friend WithEvents lblStrikePrice As GUI.cmpLabel
    Friend WithEvents lblExpiryDateDisplay As GUI.cmpLabel
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstNameDisplay As GUI.cmpLabel
    Friend WithEvents lblInstName As GUI.cmpLabel

    Friend WithEvents lblCurrentParticipantCode As GUI.cmpLabel
    Friend WithEvents lblBackOfficeID1 As GUI.cmpLabel
    Friend WithEvents txtBackOfficeId As GUI.cmpTextbox
    Friend WithEvents lblParticipantCode1 As GUI.cmpLabel
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents lblparticipantvalue As GUI.cmpLabel
    Friend WithEvents lblBackOfficeIdValue As GUI.cmpLabel
    Friend WithEvents lblExchvalue As GUI.cmpLabel
    Friend WithEvents lblTradeTimeDisplay As GUI.cmpLabel
    Friend WithEvents lblTradeTime As GUI.cmpLabel
    Friend WithEvents lblTrId As System.Windows.Forms.Label
    Friend WithEvents lblInfo As GUI.cmpLabel
    Friend WithEvents ctlBackOfficeTradeMod As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents cboCPCode As GUI.cmpCombobox
    Friend WithEvents Panel2 As Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblTrId = New System.Windows.Forms.Label
        Me.lblparticipantvalue = New GUI.cmpLabel(Me.components)
        Me.lblBackOfficeIdValue = New GUI.cmpLabel(Me.components)
        Me.lblExchvalue = New GUI.cmpLabel(Me.components)
        Me.lblCurrentParticipantCode = New GUI.cmpLabel(Me.components)
        Me.lblExch = New GUI.cmpLabel(Me.components)
        Me.lblTradeNoDisplay = New GUI.cmpLabel(Me.components)
        Me.lblSymbolDisplay = New GUI.cmpLabel(Me.components)
        Me.lblClientCode = New GUI.cmpLabel(Me.components)
        Me.lblTradeNo = New GUI.cmpLabel(Me.components)
        Me.lblQtyDisplay = New GUI.cmpLabel(Me.components)
        Me.lblQty = New GUI.cmpLabel(Me.components)
        Me.lblPriceDisplay = New GUI.cmpLabel(Me.components)
        Me.lblPrice = New GUI.cmpLabel(Me.components)
        Me.lblTradeTimeDisplay = New GUI.cmpLabel(Me.components)
        Me.lblTradeTime = New GUI.cmpLabel(Me.components)
        Me.lblOptTypeDisplay = New GUI.cmpLabel(Me.components)
        Me.lblOptType = New GUI.cmpLabel(Me.components)
        Me.lblStrikePriceDisplay = New GUI.cmpLabel(Me.components)
        Me.lblStrikePrice = New GUI.cmpLabel(Me.components)
        Me.lblExpiryDateDisplay = New GUI.cmpLabel(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.lblInstNameDisplay = New GUI.cmpLabel(Me.components)
        Me.lblInstName = New GUI.cmpLabel(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.lblParticipantCode1 = New GUI.cmpLabel(Me.components)
        Me.txtBackOfficeId = New GUI.cmpTextbox(Me.components)
        Me.lblBackOfficeID1 = New GUI.cmpLabel(Me.components)
        Me.lblInfo = New GUI.cmpLabel(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ctlBackOfficeTradeMod = New LoginBackOfficeIdControl.BackOffice
        Me.cboCPCode = New GUI.cmpCombobox(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblTrId)
        Me.Panel1.Controls.Add(Me.lblparticipantvalue)
        Me.Panel1.Controls.Add(Me.lblBackOfficeIdValue)
        Me.Panel1.Controls.Add(Me.lblExchvalue)
        Me.Panel1.Controls.Add(Me.lblCurrentParticipantCode)
        Me.Panel1.Controls.Add(Me.lblExch)
        Me.Panel1.Controls.Add(Me.lblTradeNoDisplay)
        Me.Panel1.Controls.Add(Me.lblSymbolDisplay)
        Me.Panel1.Controls.Add(Me.lblClientCode)
        Me.Panel1.Controls.Add(Me.lblTradeNo)
        Me.Panel1.Controls.Add(Me.lblQtyDisplay)
        Me.Panel1.Controls.Add(Me.lblQty)
        Me.Panel1.Controls.Add(Me.lblPriceDisplay)
        Me.Panel1.Controls.Add(Me.lblPrice)
        Me.Panel1.Controls.Add(Me.lblTradeTimeDisplay)
        Me.Panel1.Controls.Add(Me.lblTradeTime)
        Me.Panel1.Controls.Add(Me.lblOptTypeDisplay)
        Me.Panel1.Controls.Add(Me.lblOptType)
        Me.Panel1.Controls.Add(Me.lblStrikePriceDisplay)
        Me.Panel1.Controls.Add(Me.lblStrikePrice)
        Me.Panel1.Controls.Add(Me.lblExpiryDateDisplay)
        Me.Panel1.Controls.Add(Me.lblExpiryDate)
        Me.Panel1.Controls.Add(Me.lblSymbol)
        Me.Panel1.Controls.Add(Me.lblInstNameDisplay)
        Me.Panel1.Controls.Add(Me.lblInstName)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(864, 88)
        Me.Panel1.TabIndex = 25
        '
        'lblTrId
        '
        Me.lblTrId.Location = New System.Drawing.Point(216, 42)
        Me.lblTrId.Name = "lblTrId"
        Me.lblTrId.Size = New System.Drawing.Size(24, 8)
        Me.lblTrId.TabIndex = 60
        Me.lblTrId.Visible = False
        '
        'lblparticipantvalue
        '
        Me.lblparticipantvalue.AutoSize = True
        Me.lblparticipantvalue.BackColor = System.Drawing.SystemColors.Control
        Me.lblparticipantvalue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblparticipantvalue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblparticipantvalue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblparticipantvalue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblparticipantvalue.Location = New System.Drawing.Point(309, 64)
        Me.lblparticipantvalue.Name = "lblparticipantvalue"
        Me.lblparticipantvalue.Size = New System.Drawing.Size(2, 15)
        Me.lblparticipantvalue.SkipBackColorOverride = False
        Me.lblparticipantvalue.SkipFontOverride = False
        Me.lblparticipantvalue.SkipForeColorOverride = False
        Me.lblparticipantvalue.TabIndex = 59
        '
        'lblBackOfficeIdValue
        '
        Me.lblBackOfficeIdValue.AutoSize = True
        Me.lblBackOfficeIdValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeIdValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBackOfficeIdValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeIdValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeIdValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOfficeIdValue.Location = New System.Drawing.Point(85, 64)
        Me.lblBackOfficeIdValue.Name = "lblBackOfficeIdValue"
        Me.lblBackOfficeIdValue.Size = New System.Drawing.Size(2, 15)
        Me.lblBackOfficeIdValue.SkipBackColorOverride = False
        Me.lblBackOfficeIdValue.SkipFontOverride = False
        Me.lblBackOfficeIdValue.SkipForeColorOverride = False
        Me.lblBackOfficeIdValue.TabIndex = 58
        '
        'lblExchvalue
        '
        Me.lblExchvalue.AutoSize = True
        Me.lblExchvalue.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchvalue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExchvalue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchvalue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchvalue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchvalue.Location = New System.Drawing.Point(40, 8)
        Me.lblExchvalue.Name = "lblExchvalue"
        Me.lblExchvalue.Size = New System.Drawing.Size(2, 15)
        Me.lblExchvalue.SkipBackColorOverride = False
        Me.lblExchvalue.SkipFontOverride = False
        Me.lblExchvalue.SkipForeColorOverride = False
        Me.lblExchvalue.TabIndex = 57
        '
        'lblCurrentParticipantCode
        '
        Me.lblCurrentParticipantCode.AutoSize = True
        Me.lblCurrentParticipantCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurrentParticipantCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurrentParticipantCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCurrentParticipantCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrentParticipantCode.Location = New System.Drawing.Point(216, 66)
        Me.lblCurrentParticipantCode.Name = "lblCurrentParticipantCode"
        Me.lblCurrentParticipantCode.Size = New System.Drawing.Size(82, 13)
        Me.lblCurrentParticipantCode.SkipBackColorOverride = False
        Me.lblCurrentParticipantCode.SkipFontOverride = False
        Me.lblCurrentParticipantCode.SkipForeColorOverride = False
        Me.lblCurrentParticipantCode.TabIndex = 49
        Me.lblCurrentParticipantCode.Text = "ParticipantCode"
        '
        'lblExch
        '
        Me.lblExch.AutoSize = True
        Me.lblExch.Location = New System.Drawing.Point(8, 10)
        Me.lblExch.Name = "lblExch"
        Me.lblExch.Size = New System.Drawing.Size(31, 13)
        Me.lblExch.TabIndex = 47
        Me.lblExch.Text = "Exch"
        Me.lblExch.BackColor = System.Drawing.SystemColors.Control
        Me.lblExch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExch.SkipBackColorOverride = False
        Me.lblExch.SkipFontOverride = False
        Me.lblClientCode.SkipForeColorOverride = False
        '
        'lblTradeNoDisplay
        '
        Me.lblTradeNoDisplay.AutoSize = True
        Me.lblTradeNoDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblTradeNoDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTradeNoDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTradeNoDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTradeNoDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTradeNoDisplay.Location = New System.Drawing.Point(664, 35)
        Me.lblTradeNoDisplay.Name = "lblTradeNoDisplay"
        Me.lblTradeNoDisplay.Size = New System.Drawing.Size(2, 15)
        Me.lblTradeNoDisplay.SkipBackColorOverride = False
        Me.lblTradeNoDisplay.SkipFontOverride = False
        Me.lblTradeNoDisplay.SkipForeColorOverride = False
        Me.lblTradeNoDisplay.TabIndex = 46
        '
        'lblSymbolDisplay
        '
        Me.lblSymbolDisplay.AutoSize = True
        Me.lblSymbolDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbolDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSymbolDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbolDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbolDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbolDisplay.Location = New System.Drawing.Point(250, 8)
        Me.lblSymbolDisplay.Name = "lblSymbolDisplay"
        Me.lblSymbolDisplay.Size = New System.Drawing.Size(2, 15)
        Me.lblSymbolDisplay.SkipBackColorOverride = False
        Me.lblSymbolDisplay.SkipFontOverride = False
        Me.lblSymbolDisplay.SkipForeColorOverride = False
        Me.lblSymbolDisplay.TabIndex = 45
        '
        'lblClientCode
        '
        Me.lblClientCode.AutoSize = True
        Me.lblClientCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblClientCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblClientCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientCode.Location = New System.Drawing.Point(8, 66)
        Me.lblClientCode.Name = "lblClientCode"
        Me.lblClientCode.Size = New System.Drawing.Size(72, 13)
        Me.lblClientCode.SkipBackColorOverride = False
        Me.lblClientCode.SkipFontOverride = False
        Me.lblClientCode.SkipForeColorOverride = False
        Me.lblClientCode.TabIndex = 43
        Me.lblClientCode.Text = "BackOffice Id"
        '
        'lblTradeNo
        '
        Me.lblTradeNo.AutoSize = True
        Me.lblTradeNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblTradeNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTradeNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTradeNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTradeNo.Location = New System.Drawing.Point(597, 37)
        Me.lblTradeNo.Name = "lblTradeNo"
        Me.lblTradeNo.Size = New System.Drawing.Size(63, 13)
        Me.lblTradeNo.SkipBackColorOverride = False
        Me.lblTradeNo.SkipFontOverride = False
        Me.lblTradeNo.SkipForeColorOverride = False
        Me.lblTradeNo.TabIndex = 42
        Me.lblTradeNo.Text = "Trd Number"
        '
        'lblQtyDisplay
        '
        Me.lblQtyDisplay.AutoSize = True
        Me.lblQtyDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblQtyDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQtyDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQtyDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQtyDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQtyDisplay.Location = New System.Drawing.Point(488, 35)
        Me.lblQtyDisplay.Name = "lblQtyDisplay"
        Me.lblQtyDisplay.Size = New System.Drawing.Size(2, 15)
        Me.lblQtyDisplay.SkipBackColorOverride = False
        Me.lblQtyDisplay.SkipFontOverride = False
        Me.lblQtyDisplay.SkipForeColorOverride = False
        Me.lblQtyDisplay.TabIndex = 41
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQty.Location = New System.Drawing.Point(426, 37)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(57, 13)
        Me.lblQty.SkipBackColorOverride = False
        Me.lblQty.SkipFontOverride = False
        Me.lblQty.SkipForeColorOverride = False
        Me.lblQty.TabIndex = 40
        Me.lblQty.Text = "TRVolume"
        '
        'lblPriceDisplay
        '
        Me.lblPriceDisplay.AutoSize = True
        Me.lblPriceDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblPriceDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPriceDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPriceDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPriceDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceDisplay.Location = New System.Drawing.Point(304, 35)
        Me.lblPriceDisplay.Name = "lblPriceDisplay"
        Me.lblPriceDisplay.Size = New System.Drawing.Size(2, 15)
        Me.lblPriceDisplay.SkipBackColorOverride = False
        Me.lblPriceDisplay.SkipFontOverride = False
        Me.lblPriceDisplay.SkipForeColorOverride = False
        Me.lblPriceDisplay.TabIndex = 39
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrice.Location = New System.Drawing.Point(248, 37)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(49, 13)
        Me.lblPrice.SkipBackColorOverride = False
        Me.lblPrice.SkipFontOverride = False
        Me.lblPrice.SkipForeColorOverride = False
        Me.lblPrice.TabIndex = 38
        Me.lblPrice.Text = "TR Price"
        '
        'lblTradeTimeDisplay
        '
        Me.lblTradeTimeDisplay.AutoSize = True
        Me.lblTradeTimeDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblTradeTimeDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTradeTimeDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTradeTimeDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTradeTimeDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTradeTimeDisplay.Location = New System.Drawing.Point(80, 35)
        Me.lblTradeTimeDisplay.Name = "lblTradeTimeDisplay"
        Me.lblTradeTimeDisplay.Size = New System.Drawing.Size(2, 15)
        Me.lblTradeTimeDisplay.SkipBackColorOverride = False
        Me.lblTradeTimeDisplay.SkipFontOverride = False
        Me.lblTradeTimeDisplay.SkipForeColorOverride = False
        Me.lblTradeTimeDisplay.TabIndex = 37
        '
        'lblTradeTime
        '
        Me.lblTradeTime.AutoSize = True
        Me.lblTradeTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblTradeTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTradeTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTradeTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTradeTime.Location = New System.Drawing.Point(8, 37)
        Me.lblTradeTime.Name = "lblTradeTime"
        Me.lblTradeTime.Size = New System.Drawing.Size(58, 13)
        Me.lblTradeTime.SkipBackColorOverride = False
        Me.lblTradeTime.SkipFontOverride = False
        Me.lblTradeTime.SkipForeColorOverride = False
        Me.lblTradeTime.TabIndex = 36
        Me.lblTradeTime.Text = "TradeTime"
        '
        'lblOptTypeDisplay
        '
        Me.lblOptTypeDisplay.AutoSize = True
        Me.lblOptTypeDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblOptTypeDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOptTypeDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptTypeDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOptTypeDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptTypeDisplay.Location = New System.Drawing.Point(813, 10)
        Me.lblOptTypeDisplay.Name = "lblOptTypeDisplay"
        Me.lblOptTypeDisplay.Size = New System.Drawing.Size(2, 15)
        Me.lblOptTypeDisplay.SkipBackColorOverride = False
        Me.lblOptTypeDisplay.SkipFontOverride = False
        Me.lblOptTypeDisplay.SkipForeColorOverride = False
        Me.lblOptTypeDisplay.TabIndex = 35
        '
        'lblOptType
        '
        Me.lblOptType.AutoSize = True
        Me.lblOptType.BackColor = System.Drawing.SystemColors.Control
        Me.lblOptType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOptType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptType.Location = New System.Drawing.Point(760, 10)
        Me.lblOptType.Name = "lblOptType"
        Me.lblOptType.Size = New System.Drawing.Size(51, 13)
        Me.lblOptType.SkipBackColorOverride = False
        Me.lblOptType.SkipFontOverride = False
        Me.lblOptType.SkipForeColorOverride = False
        Me.lblOptType.TabIndex = 34
        Me.lblOptType.Text = "Opt Type"
        '
        'lblStrikePriceDisplay
        '
        Me.lblStrikePriceDisplay.AutoSize = True
        Me.lblStrikePriceDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblStrikePriceDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStrikePriceDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStrikePriceDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStrikePriceDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStrikePriceDisplay.Location = New System.Drawing.Point(669, 10)
        Me.lblStrikePriceDisplay.Name = "lblStrikePriceDisplay"
        Me.lblStrikePriceDisplay.Size = New System.Drawing.Size(2, 15)
        Me.lblStrikePriceDisplay.SkipBackColorOverride = False
        Me.lblStrikePriceDisplay.SkipFontOverride = False
        Me.lblStrikePriceDisplay.SkipForeColorOverride = False
        Me.lblStrikePriceDisplay.TabIndex = 33
        '
        'lblStrikePrice
        '
        Me.lblStrikePrice.AutoSize = True
        Me.lblStrikePrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStrikePrice.Location = New System.Drawing.Point(599, 10)
        Me.lblStrikePrice.Name = "lblStrikePrice"
        Me.lblStrikePrice.Size = New System.Drawing.Size(61, 13)
        Me.lblStrikePrice.SkipBackColorOverride = False
        Me.lblStrikePrice.SkipFontOverride = False
        Me.lblStrikePrice.SkipForeColorOverride = False
        Me.lblStrikePrice.TabIndex = 32
        Me.lblStrikePrice.Text = "Strike Price"
        '
        'lblExpiryDateDisplay
        '
        Me.lblExpiryDateDisplay.AutoSize = True
        Me.lblExpiryDateDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblExpiryDateDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExpiryDateDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDateDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpiryDateDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpiryDateDisplay.Location = New System.Drawing.Point(488, 8)
        Me.lblExpiryDateDisplay.Name = "lblExpiryDateDisplay"
        Me.lblExpiryDateDisplay.Size = New System.Drawing.Size(2, 15)
        Me.lblExpiryDateDisplay.SkipBackColorOverride = False
        Me.lblExpiryDateDisplay.SkipFontOverride = False
        Me.lblExpiryDateDisplay.SkipForeColorOverride = False
        Me.lblExpiryDateDisplay.TabIndex = 31
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpiryDate.Location = New System.Drawing.Point(421, 10)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(61, 13)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 30
        Me.lblExpiryDate.Text = "Expiry Date"
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(206, 10)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 29
        Me.lblSymbol.Text = "Symbol"
        '
        'lblInstNameDisplay
        '
        Me.lblInstNameDisplay.AutoSize = True
        Me.lblInstNameDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstNameDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInstNameDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstNameDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstNameDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstNameDisplay.Location = New System.Drawing.Point(157, 10)
        Me.lblInstNameDisplay.Name = "lblInstNameDisplay"
        Me.lblInstNameDisplay.Size = New System.Drawing.Size(2, 15)
        Me.lblInstNameDisplay.SkipBackColorOverride = False
        Me.lblInstNameDisplay.SkipFontOverride = False
        Me.lblInstNameDisplay.SkipForeColorOverride = False
        Me.lblInstNameDisplay.TabIndex = 28
        '
        'lblInstName
        '
        Me.lblInstName.AutoSize = True
        Me.lblInstName.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstName.Location = New System.Drawing.Point(96, 10)
        Me.lblInstName.Name = "lblInstName"
        Me.lblInstName.Size = New System.Drawing.Size(55, 13)
        Me.lblInstName.SkipBackColorOverride = False
        Me.lblInstName.SkipFontOverride = False
        Me.lblInstName.SkipForeColorOverride = False
        Me.lblInstName.TabIndex = 27
        Me.lblInstName.Text = "Inst Name"
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(496, 36)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(48, 24)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(440, 36)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(48, 24)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        '
        'lblParticipantCode1
        '
        Me.lblParticipantCode1.AutoSize = True
        Me.lblParticipantCode1.BackColor = System.Drawing.SystemColors.Control
        Me.lblParticipantCode1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblParticipantCode1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblParticipantCode1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParticipantCode1.Location = New System.Drawing.Point(216, 43)
        Me.lblParticipantCode1.Name = "lblParticipantCode1"
        Me.lblParticipantCode1.Size = New System.Drawing.Size(82, 13)
        Me.lblParticipantCode1.SkipBackColorOverride = False
        Me.lblParticipantCode1.SkipFontOverride = False
        Me.lblParticipantCode1.SkipForeColorOverride = False
        Me.lblParticipantCode1.TabIndex = 53
        Me.lblParticipantCode1.Text = "ParticipantCode"
        '
        'txtBackOfficeId
        '
        Me.txtBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBackOfficeId.Enabled = False
        Me.txtBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBackOfficeId.Location = New System.Drawing.Point(80, 40)
        Me.txtBackOfficeId.Name = "txtBackOfficeId"
        Me.txtBackOfficeId.Size = New System.Drawing.Size(88, 20)
        Me.txtBackOfficeId.TabIndex = 0
        Me.txtBackOfficeId.Visible = False
        '
        'lblBackOfficeID1
        '
        Me.lblBackOfficeID1.AutoSize = True
        Me.lblBackOfficeID1.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeID1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeID1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeID1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOfficeID1.Location = New System.Drawing.Point(8, 43)
        Me.lblBackOfficeID1.Name = "lblBackOfficeID1"
        Me.lblBackOfficeID1.Size = New System.Drawing.Size(69, 13)
        Me.lblBackOfficeID1.SkipBackColorOverride = False
        Me.lblBackOfficeID1.SkipFontOverride = False
        Me.lblBackOfficeID1.SkipForeColorOverride = False
        Me.lblBackOfficeID1.TabIndex = 51
        Me.lblBackOfficeID1.Text = "BackOfficeId"
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo.Location = New System.Drawing.Point(8, 16)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(0, 13)
        Me.lblInfo.SkipBackColorOverride = False
        Me.lblInfo.SkipFontOverride = False
        Me.lblInfo.SkipForeColorOverride = False
        Me.lblInfo.TabIndex = 57
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cboCPCode)
        Me.Panel2.Controls.Add(Me.ctlBackOfficeTradeMod)
        Me.Panel2.Controls.Add(Me.btnSave)
        Me.Panel2.Controls.Add(Me.txtBackOfficeId)
        Me.Panel2.Controls.Add(Me.lblBackOfficeID1)
        Me.Panel2.Controls.Add(Me.lblInfo)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.lblParticipantCode1)
        Me.Panel2.Location = New System.Drawing.Point(0, 92)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(552, 77)
        Me.Panel2.TabIndex = 58
        '
        'ctlBackOfficeTradeMod
        '
        Me.ctlBackOfficeTradeMod.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOfficeTradeMod.CheckInstrumentFlag = False
        Me.ctlBackOfficeTradeMod.CurrentDMA_Broker = Nothing
        Me.ctlBackOfficeTradeMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOfficeTradeMod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOfficeTradeMod.Location = New System.Drawing.Point(82, 40)
        Me.ctlBackOfficeTradeMod.LoginDetails = Nothing
        Me.ctlBackOfficeTradeMod.Name = "ctlBackOfficeTradeMod"
        Me.ctlBackOfficeTradeMod.SearchInstitutionalClientsOnly = False
        Me.ctlBackOfficeTradeMod.ShowAccountPrefix = False
        Me.ctlBackOfficeTradeMod.Size = New System.Drawing.Size(133, 66)
        Me.ctlBackOfficeTradeMod.SkipOverride = False
        Me.ctlBackOfficeTradeMod.TabIndex = 59
        Me.ctlBackOfficeTradeMod.UserId = 0
        '
        'cboCPCode
        '
        Me.cboCPCode.BackColor = System.Drawing.Color.White
        Me.cboCPCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCPCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCPCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCPCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCPCode.IS_ReadOnly = True
        Me.cboCPCode.Location = New System.Drawing.Point(304, 39)
        Me.cboCPCode.Name = "cboCPCode"
        Me.cboCPCode.Size = New System.Drawing.Size(119, 21)
        Me.cboCPCode.TabIndex = 60
        '
        'frmModifyTrade
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(864, 205)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MyText = "Modify Trade"
        Me.Name = "frmModifyTrade"
        Me.Text = "Modify Trade"
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.Panel2, 0)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
