Partial Class frmExerciseNCDEX
    Inherits GUI.cmpForm

#Region "Windows Form Designer generated code "
    'frmExercise overrides dispose to clean up the component list.

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents label1 As GUI.cmpLabel
    Friend WithEvents lblQuantity1 As GUI.cmpLabel
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents txtEXQuantity As System.Windows.Forms.TextBox
    Friend WithEvents lblBuySell As GUI.cmpLabel
    Friend WithEvents lblWarehouseLocation As GUI.cmpLabel
    Friend WithEvents lblExcerciseType As GUI.cmpLabel
    Friend WithEvents cboEXExerciseType As GUI.cmpCombobox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lbl As GUI.cmpLabel
    Friend WithEvents lblDirect As GUI.cmpLabel
    Friend WithEvents grpCounterPartyDetails As GUI.cmpGroupBox
    Friend WithEvents lblTMId As GUI.cmpLabel
    Friend WithEvents lblClientCode As GUI.cmpLabel
    Friend WithEvents lblParticipantId As GUI.cmpLabel
    Friend WithEvents pnlButton As GUI.cmpPanel
    Friend WithEvents grpDelivery As GUI.cmpGroupBox
    Friend WithEvents CmpPanel2 As GUI.cmpPanel
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents ctlBackOffice As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents txtEXCounterPartyTradingMemberId As GUI.cmpTextbox
    Friend WithEvents txtEXCounterPartyClientCode As GUI.cmpTextbox
    Friend WithEvents txtEXCounterPartyParticipant As GUI.cmpTextbox
    Friend WithEvents cboEXWarehouse As GUI.cmpCombobox
    Friend WithEvents cboEXDematerialized As GUI.cmpCombobox
    Friend WithEvents cboEXDirect As GUI.cmpCombobox
    Friend WithEvents chkEXProClient As GUI.cmpCheckbox
    Friend WithEvents cboEXBuySellIndicator As GUI.cmpCombobox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.label1 = New GUI.cmpLabel(Me.components)
        Me.lblQuantity1 = New GUI.cmpLabel(Me.components)
        Me.txtEXQuantity = New System.Windows.Forms.TextBox()
        Me.btnSubmit = New GUI.cmpButton(Me.components)
        Me.lblBuySell = New GUI.cmpLabel(Me.components)
        Me.lblWarehouseLocation = New GUI.cmpLabel(Me.components)
        Me.lblExcerciseType = New GUI.cmpLabel(Me.components)
        Me.cboEXBuySellIndicator = New GUI.cmpCombobox(Me.components)
        Me.cboEXExerciseType = New GUI.cmpCombobox(Me.components)
        Me.chkEXProClient = New GUI.cmpCheckbox(Me.components)
        Me.grpCounterPartyDetails = New GUI.cmpGroupBox(Me.components)
        Me.txtEXCounterPartyParticipant = New GUI.cmpTextbox(Me.components)
        Me.lblParticipantId = New GUI.cmpLabel(Me.components)
        Me.txtEXCounterPartyClientCode = New GUI.cmpTextbox(Me.components)
        Me.lblClientCode = New GUI.cmpLabel(Me.components)
        Me.txtEXCounterPartyTradingMemberId = New GUI.cmpTextbox(Me.components)
        Me.lblTMId = New GUI.cmpLabel(Me.components)
        Me.cboEXDirect = New GUI.cmpCombobox(Me.components)
        Me.lblDirect = New GUI.cmpLabel(Me.components)
        Me.cboEXDematerialized = New GUI.cmpCombobox(Me.components)
        Me.lbl = New GUI.cmpLabel(Me.components)
        Me.cboEXWarehouse = New GUI.cmpCombobox(Me.components)
        Me.pnlButton = New GUI.cmpPanel(Me.components)
        Me.grpDelivery = New GUI.cmpGroupBox(Me.components)
        Me.CmpPanel2 = New GUI.cmpPanel(Me.components)
        Me.ctlBackOffice = New LoginBackOfficeIdControl.BackOffice()
        Me.ctlContractSelector = New ContractSelector.ContractSelector()
        Me.grpCounterPartyDetails.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        Me.grpDelivery.SuspendLayout()
        Me.CmpPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.BackColor = System.Drawing.SystemColors.Control
        Me.label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label1.Location = New System.Drawing.Point(424, 46)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(71, 16)
        Me.label1.SkipBackColorOverride = False
        Me.label1.SkipFontOverride = False
        Me.label1.SkipForeColorOverride = False
        Me.label1.TabIndex = 6
        Me.label1.Text = "BackOffice Id"
        Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblQuantity1
        '
        Me.lblQuantity1.AutoSize = True
        Me.lblQuantity1.BackColor = System.Drawing.SystemColors.Control
        Me.lblQuantity1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQuantity1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQuantity1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQuantity1.Location = New System.Drawing.Point(160, 46)
        Me.lblQuantity1.Name = "lblQuantity1"
        Me.lblQuantity1.Size = New System.Drawing.Size(22, 16)
        Me.lblQuantity1.SkipBackColorOverride = False
        Me.lblQuantity1.SkipFontOverride = False
        Me.lblQuantity1.SkipForeColorOverride = False
        Me.lblQuantity1.TabIndex = 3
        Me.lblQuantity1.Text = "Qty"
        '
        'txtEXQuantity
        '
        Me.txtEXQuantity.Location = New System.Drawing.Point(192, 45)
        Me.txtEXQuantity.Name = "txtEXQuantity"
        Me.txtEXQuantity.Size = New System.Drawing.Size(88, 20)
        Me.txtEXQuantity.TabIndex = 4
        Me.txtEXQuantity.Text = ""
        '
        'btnSubmit
        '
        Me.btnSubmit.ChangeBackGroundImageAtRunTime = False
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSubmit.Location = New System.Drawing.Point(592, 5)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.OverrideForeColor = False
        Me.btnSubmit.Size = New System.Drawing.Size(56, 18)
        Me.btnSubmit.TabIndex = 0
        Me.btnSubmit.Text = "Submit"
        '
        'lblBuySell
        '
        Me.lblBuySell.AutoSize = True
        Me.lblBuySell.BackColor = System.Drawing.SystemColors.Control
        Me.lblBuySell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuySell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuySell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuySell.Location = New System.Drawing.Point(16, 46)
        Me.lblBuySell.Name = "lblBuySell"
        Me.lblBuySell.Size = New System.Drawing.Size(43, 16)
        Me.lblBuySell.SkipBackColorOverride = False
        Me.lblBuySell.SkipFontOverride = False
        Me.lblBuySell.SkipForeColorOverride = False
        Me.lblBuySell.TabIndex = 1
        Me.lblBuySell.Text = "BuySell"
        Me.lblBuySell.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblBuySell.Visible = False
        '
        'lblWarehouseLocation
        '
        Me.lblWarehouseLocation.AutoSize = True
        Me.lblWarehouseLocation.BackColor = System.Drawing.SystemColors.Control
        Me.lblWarehouseLocation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWarehouseLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblWarehouseLocation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWarehouseLocation.Location = New System.Drawing.Point(8, 16)
        Me.lblWarehouseLocation.Name = "lblWarehouseLocation"
        Me.lblWarehouseLocation.Size = New System.Drawing.Size(108, 16)
        Me.lblWarehouseLocation.SkipBackColorOverride = False
        Me.lblWarehouseLocation.SkipFontOverride = False
        Me.lblWarehouseLocation.SkipForeColorOverride = False
        Me.lblWarehouseLocation.TabIndex = 0
        Me.lblWarehouseLocation.Text = "Warehouse Location"
        '
        'lblExcerciseType
        '
        Me.lblExcerciseType.AutoSize = True
        Me.lblExcerciseType.BackColor = System.Drawing.SystemColors.Control
        Me.lblExcerciseType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExcerciseType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExcerciseType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExcerciseType.Location = New System.Drawing.Point(16, 46)
        Me.lblExcerciseType.Name = "lblExcerciseType"
        Me.lblExcerciseType.Size = New System.Drawing.Size(46, 16)
        Me.lblExcerciseType.SkipBackColorOverride = False
        Me.lblExcerciseType.SkipFontOverride = False
        Me.lblExcerciseType.SkipForeColorOverride = False
        Me.lblExcerciseType.TabIndex = 1
        Me.lblExcerciseType.Text = "Ex Type"
        '
        'cboEXBuySellIndicator
        '
        Me.cboEXBuySellIndicator.BackColor = System.Drawing.Color.White
        Me.cboEXBuySellIndicator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEXBuySellIndicator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboEXBuySellIndicator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboEXBuySellIndicator.Location = New System.Drawing.Point(72, 45)
        Me.cboEXBuySellIndicator.Name = "cboEXBuySellIndicator"
        Me.cboEXBuySellIndicator.Size = New System.Drawing.Size(72, 21)
        Me.cboEXBuySellIndicator.TabIndex = 2
        '
        'cboEXExerciseType
        '
        Me.cboEXExerciseType.BackColor = System.Drawing.Color.White
        Me.cboEXExerciseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEXExerciseType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboEXExerciseType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboEXExerciseType.Location = New System.Drawing.Point(72, 45)
        Me.cboEXExerciseType.Name = "cboEXExerciseType"
        Me.cboEXExerciseType.Size = New System.Drawing.Size(72, 21)
        Me.cboEXExerciseType.TabIndex = 2
        '
        'chkEXProClient
        '
        Me.chkEXProClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkEXProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEXProClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEXProClient.Location = New System.Drawing.Point(312, 46)
        Me.chkEXProClient.Name = "chkEXProClient"
        Me.chkEXProClient.Size = New System.Drawing.Size(104, 16)
        Me.chkEXProClient.SkipBackColorOverride = False
        Me.chkEXProClient.SkipFontOverride = False
        Me.chkEXProClient.SkipForeColorOverride = False
        Me.chkEXProClient.TabIndex = 5
        Me.chkEXProClient.Text = "Ex Pro Client"
        '
        'grpCounterPartyDetails
        '
        Me.grpCounterPartyDetails.BackColor = System.Drawing.SystemColors.Control
        Me.grpCounterPartyDetails.Controls.Add(Me.txtEXCounterPartyParticipant)
        Me.grpCounterPartyDetails.Controls.Add(Me.lblParticipantId)
        Me.grpCounterPartyDetails.Controls.Add(Me.txtEXCounterPartyClientCode)
        Me.grpCounterPartyDetails.Controls.Add(Me.lblClientCode)
        Me.grpCounterPartyDetails.Controls.Add(Me.txtEXCounterPartyTradingMemberId)
        Me.grpCounterPartyDetails.Controls.Add(Me.lblTMId)
        Me.grpCounterPartyDetails.Enabled = False
        Me.grpCounterPartyDetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpCounterPartyDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpCounterPartyDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpCounterPartyDetails.Location = New System.Drawing.Point(8, 48)
        Me.grpCounterPartyDetails.Name = "grpCounterPartyDetails"
        Me.grpCounterPartyDetails.Size = New System.Drawing.Size(640, 45)
        Me.grpCounterPartyDetails.SkipBackColorOverride = False
        Me.grpCounterPartyDetails.SkipFontOverride = False
        Me.grpCounterPartyDetails.SkipForeColorOverride = False
        Me.grpCounterPartyDetails.TabIndex = 6
        Me.grpCounterPartyDetails.TabStop = False
        Me.grpCounterPartyDetails.Text = "Counter Party Details"
        '
        'txtEXCounterPartyParticipant
        '
        Me.txtEXCounterPartyParticipant.BackColor = System.Drawing.Color.White
        Me.txtEXCounterPartyParticipant.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEXCounterPartyParticipant.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtEXCounterPartyParticipant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEXCounterPartyParticipant.Location = New System.Drawing.Point(424, 18)
        Me.txtEXCounterPartyParticipant.Name = "txtEXCounterPartyParticipant"
        Me.txtEXCounterPartyParticipant.Size = New System.Drawing.Size(96, 20)
        Me.txtEXCounterPartyParticipant.TabIndex = 5
        Me.txtEXCounterPartyParticipant.Text = ""
        '
        'lblParticipantId
        '
        Me.lblParticipantId.AutoSize = True
        Me.lblParticipantId.BackColor = System.Drawing.SystemColors.Control
        Me.lblParticipantId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblParticipantId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblParticipantId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParticipantId.Location = New System.Drawing.Point(352, 19)
        Me.lblParticipantId.Name = "lblParticipantId"
        Me.lblParticipantId.Size = New System.Drawing.Size(70, 16)
        Me.lblParticipantId.SkipBackColorOverride = False
        Me.lblParticipantId.SkipFontOverride = False
        Me.lblParticipantId.SkipForeColorOverride = False
        Me.lblParticipantId.TabIndex = 4
        Me.lblParticipantId.Text = "Participant Id"
        '
        'txtEXCounterPartyClientCode
        '
        Me.txtEXCounterPartyClientCode.BackColor = System.Drawing.Color.White
        Me.txtEXCounterPartyClientCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEXCounterPartyClientCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtEXCounterPartyClientCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEXCounterPartyClientCode.Location = New System.Drawing.Point(224, 18)
        Me.txtEXCounterPartyClientCode.Name = "txtEXCounterPartyClientCode"
        Me.txtEXCounterPartyClientCode.Size = New System.Drawing.Size(104, 20)
        Me.txtEXCounterPartyClientCode.TabIndex = 3
        Me.txtEXCounterPartyClientCode.Text = ""
        '
        'lblClientCode
        '
        Me.lblClientCode.AutoSize = True
        Me.lblClientCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblClientCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblClientCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientCode.Location = New System.Drawing.Point(160, 19)
        Me.lblClientCode.Name = "lblClientCode"
        Me.lblClientCode.Size = New System.Drawing.Size(63, 16)
        Me.lblClientCode.SkipBackColorOverride = False
        Me.lblClientCode.SkipFontOverride = False
        Me.lblClientCode.SkipForeColorOverride = False
        Me.lblClientCode.TabIndex = 2
        Me.lblClientCode.Text = "Client Code"
        '
        'txtEXCounterPartyTradingMemberId
        '
        Me.txtEXCounterPartyTradingMemberId.BackColor = System.Drawing.Color.White
        Me.txtEXCounterPartyTradingMemberId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEXCounterPartyTradingMemberId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtEXCounterPartyTradingMemberId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEXCounterPartyTradingMemberId.Location = New System.Drawing.Point(64, 18)
        Me.txtEXCounterPartyTradingMemberId.Name = "txtEXCounterPartyTradingMemberId"
        Me.txtEXCounterPartyTradingMemberId.Size = New System.Drawing.Size(72, 20)
        Me.txtEXCounterPartyTradingMemberId.TabIndex = 1
        Me.txtEXCounterPartyTradingMemberId.Text = ""
        '
        'lblTMId
        '
        Me.lblTMId.AutoSize = True
        Me.lblTMId.BackColor = System.Drawing.SystemColors.Control
        Me.lblTMId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTMId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTMId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTMId.Location = New System.Drawing.Point(16, 19)
        Me.lblTMId.Name = "lblTMId"
        Me.lblTMId.Size = New System.Drawing.Size(30, 16)
        Me.lblTMId.SkipBackColorOverride = False
        Me.lblTMId.SkipFontOverride = False
        Me.lblTMId.SkipForeColorOverride = False
        Me.lblTMId.TabIndex = 0
        Me.lblTMId.Text = "TMId"
        '
        'cboEXDirect
        '
        Me.cboEXDirect.BackColor = System.Drawing.Color.White
        Me.cboEXDirect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEXDirect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboEXDirect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboEXDirect.Location = New System.Drawing.Point(528, 16)
        Me.cboEXDirect.Name = "cboEXDirect"
        Me.cboEXDirect.Size = New System.Drawing.Size(72, 21)
        Me.cboEXDirect.TabIndex = 5
        '
        'lblDirect
        '
        Me.lblDirect.AutoSize = True
        Me.lblDirect.BackColor = System.Drawing.SystemColors.Control
        Me.lblDirect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDirect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDirect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDirect.Location = New System.Drawing.Point(488, 17)
        Me.lblDirect.Name = "lblDirect"
        Me.lblDirect.Size = New System.Drawing.Size(34, 16)
        Me.lblDirect.SkipBackColorOverride = False
        Me.lblDirect.SkipFontOverride = False
        Me.lblDirect.SkipForeColorOverride = False
        Me.lblDirect.TabIndex = 4
        Me.lblDirect.Text = "Direct"
        '
        'cboEXDematerialized
        '
        Me.cboEXDematerialized.BackColor = System.Drawing.Color.White
        Me.cboEXDematerialized.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEXDematerialized.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboEXDematerialized.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboEXDematerialized.Location = New System.Drawing.Point(392, 16)
        Me.cboEXDematerialized.Name = "cboEXDematerialized"
        Me.cboEXDematerialized.Size = New System.Drawing.Size(72, 21)
        Me.cboEXDematerialized.TabIndex = 3
        '
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.BackColor = System.Drawing.SystemColors.Control
        Me.lbl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.Location = New System.Drawing.Point(256, 16)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(177, 16)
        Me.lbl.SkipBackColorOverride = False
        Me.lbl.SkipFontOverride = False
        Me.lbl.SkipForeColorOverride = False
        Me.lbl.TabIndex = 2
        Me.lbl.Text = "Dematerialized  Deposited  in  WH"
        '
        'cboEXWarehouse
        '
        Me.cboEXWarehouse.BackColor = System.Drawing.Color.White
        Me.cboEXWarehouse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEXWarehouse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboEXWarehouse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboEXWarehouse.Location = New System.Drawing.Point(72, 16)
        Me.cboEXWarehouse.Name = "cboEXWarehouse"
        Me.cboEXWarehouse.Size = New System.Drawing.Size(152, 21)
        Me.cboEXWarehouse.TabIndex = 1
        '
        'pnlButton
        '
        Me.pnlButton.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButton.Controls.Add(Me.btnSubmit)
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButton.Location = New System.Drawing.Point(0, 185)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(657, 28)
        Me.pnlButton.SkipBackColorOverride = False
        Me.pnlButton.TabIndex = 3
        '
        'grpDelivery
        '
        Me.grpDelivery.BackColor = System.Drawing.SystemColors.Control
        Me.grpDelivery.Controls.Add(Me.grpCounterPartyDetails)
        Me.grpDelivery.Controls.Add(Me.cboEXDirect)
        Me.grpDelivery.Controls.Add(Me.lblDirect)
        Me.grpDelivery.Controls.Add(Me.cboEXDematerialized)
        Me.grpDelivery.Controls.Add(Me.lbl)
        Me.grpDelivery.Controls.Add(Me.cboEXWarehouse)
        Me.grpDelivery.Controls.Add(Me.lblWarehouseLocation)
        Me.grpDelivery.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpDelivery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpDelivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpDelivery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDelivery.Location = New System.Drawing.Point(0, 89)
        Me.grpDelivery.Name = "grpDelivery"
        Me.grpDelivery.Size = New System.Drawing.Size(657, 96)
        Me.grpDelivery.SkipBackColorOverride = False
        Me.grpDelivery.SkipFontOverride = False
        Me.grpDelivery.SkipForeColorOverride = False
        Me.grpDelivery.TabIndex = 2
        Me.grpDelivery.TabStop = False
        '
        'CmpPanel2
        '
        Me.CmpPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel2.Controls.Add(Me.ctlBackOffice)
        Me.CmpPanel2.Controls.Add(Me.ctlContractSelector)
        Me.CmpPanel2.Controls.Add(Me.lblExcerciseType)
        Me.CmpPanel2.Controls.Add(Me.cboEXExerciseType)
        Me.CmpPanel2.Controls.Add(Me.lblBuySell)
        Me.CmpPanel2.Controls.Add(Me.cboEXBuySellIndicator)
        Me.CmpPanel2.Controls.Add(Me.txtEXQuantity)
        Me.CmpPanel2.Controls.Add(Me.lblQuantity1)
        Me.CmpPanel2.Controls.Add(Me.chkEXProClient)
        Me.CmpPanel2.Controls.Add(Me.label1)
        Me.CmpPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CmpPanel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel2.Location = New System.Drawing.Point(0, 18)
        Me.CmpPanel2.Name = "CmpPanel2"
        Me.CmpPanel2.Size = New System.Drawing.Size(657, 71)
        Me.CmpPanel2.SkipBackColorOverride = False
        Me.CmpPanel2.TabIndex = 0
        '
        'ctlBackOffice
        '
        Me.ctlBackOffice.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOffice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOffice.Location = New System.Drawing.Point(504, 45)
        Me.ctlBackOffice.LoginDetails = Nothing
        Me.ctlBackOffice.Name = "ctlBackOffice"
        Me.ctlBackOffice.ShowAccountPrefix = False
        Me.ctlBackOffice.Size = New System.Drawing.Size(104, 24)
        Me.ctlBackOffice.SkipOverride = False
        Me.ctlBackOffice.TabIndex = 7
        Me.ctlBackOffice.UserId = 0
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Control
        Me.ctlContractSelector.ContractSelectorResize = False
        Me.ctlContractSelector.DisplayStrikePrice = "-1"
        Me.ctlContractSelector.ExpiryDate = ""
        Me.ctlContractSelector.ExpiryDates = Nothing
        Me.ctlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.InstrumentNames = Nothing
        Me.ctlContractSelector.Location = New System.Drawing.Point(8, 0)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.OptionType = ""
        Me.ctlContractSelector.ShowExpiryDate = True
        Me.ctlContractSelector.ShowInstrumentName = True
        Me.ctlContractSelector.ShowMultipleStrikePrice = False
        Me.ctlContractSelector.ShowOptionType = True
        Me.ctlContractSelector.ShowStrikePrice = True
        Me.ctlContractSelector.ShowSymbol = True
        Me.ctlContractSelector.Size = New System.Drawing.Size(580, 37)
        Me.ctlContractSelector.SkipOverride = False
        Me.ctlContractSelector.StrikePrices = Nothing
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.TabIndex = 0
        '
        'frmExerciseNCDEX
        '
        Me.AcceptButton = Me.btnSubmit
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(657, 213)
        Me.Controls.Add(Me.pnlButton)
        Me.Controls.Add(Me.grpDelivery)
        Me.Controls.Add(Me.CmpPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Excercise"
        Me.Name = "frmExerciseNCDEX"
        Me.Text = "Excercise"
        Me.Controls.SetChildIndex(Me.CmpPanel2, 0)
        Me.Controls.SetChildIndex(Me.grpDelivery, 0)
        Me.Controls.SetChildIndex(Me.pnlButton, 0)
        Me.grpCounterPartyDetails.ResumeLayout(False)
        Me.pnlButton.ResumeLayout(False)
        Me.grpDelivery.ResumeLayout(False)
        Me.CmpPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
