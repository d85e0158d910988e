<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalculator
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents Label3 As GUI.cmpLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As GUI.cmpLabel
    Friend WithEvents Label6 As GUI.cmpLabel
    Friend WithEvents Label7 As GUI.cmpLabel
    Friend WithEvents Label8 As GUI.cmpLabel
    Friend WithEvents Label9 As GUI.cmpLabel
    Friend WithEvents Label10 As GUI.cmpLabel
    Friend WithEvents Label11 As GUI.cmpLabel
    Friend WithEvents Label12 As GUI.cmpLabel
    Friend WithEvents groupBoxGreeks As GUI.cmpGroupBox

    Friend WithEvents Label13 As GUI.cmpLabel
    Friend WithEvents btnCalculate As GUI.cmpButton
    Friend WithEvents btnClear As GUI.cmpButton
    Friend WithEvents btnExit As GUI.cmpButton
    Friend WithEvents txtContractFairValue As GUI.cmpTextbox
    Friend WithEvents optAmerican As GUI.cmpRadioButton
    Friend WithEvents optEuropean As GUI.cmpRadioButton
    Friend WithEvents optCox As GUI.cmpRadioButton
    Friend WithEvents optBlackScholes As GUI.cmpRadioButton
    Friend WithEvents txtDelta As GUI.cmpTextbox
    Friend WithEvents txtVega As GUI.cmpTextbox
    Friend WithEvents txtGamma As GUI.cmpTextbox
    Friend WithEvents txtTheta As GUI.cmpTextbox
    Friend WithEvents chkImpliedVolatality As System.Windows.Forms.CheckBox
    Friend WithEvents grpOptionType As GUI.cmpGroupBox
    Friend WithEvents grpCalculationModel As GUI.cmpGroupBox
    Friend WithEvents Button1 As GUI.cmpButton
    Friend WithEvents txtRho As GUI.cmpTextbox
    Friend WithEvents Label14 As GUI.cmpLabel
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents txtUnderlyingPrice1 As GUI.cmpTextbox
    Friend WithEvents txtStrikePrice1 As GUI.cmpTextbox
    Friend WithEvents txtMaturityDays1 As GUI.cmpTextbox
    Friend WithEvents txtInterestRate1 As GUI.cmpTextbox
    Friend WithEvents txtDividendYield1 As GUI.cmpTextbox
    Friend WithEvents txtVolatality1 As GUI.cmpTextbox
    Friend WithEvents txtSteps1 As GUI.cmpTextbox
    Friend WithEvents grpPutValues As GUI.cmpGroupBox
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents txtRhoPut As GUI.cmpTextbox
    Friend WithEvents txtDeltaPut As GUI.cmpTextbox
    Friend WithEvents txtVegaPut As GUI.cmpTextbox
    Friend WithEvents txtGammaPut As GUI.cmpTextbox
    Friend WithEvents txtThetaput As GUI.cmpTextbox
    Friend WithEvents grpInputs As GUI.cmpGroupBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnCalculate = New GUI.cmpButton(Me.components)
        Me.btnClear = New GUI.cmpButton(Me.components)
        Me.btnExit = New GUI.cmpButton(Me.components)
        Me.txtContractFairValue = New GUI.cmpTextbox(Me.components)
        Me.Label1 = New GUI.cmpLabel(Me.components)
        Me.Label3 = New GUI.cmpLabel(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New GUI.cmpLabel(Me.components)
        Me.Label6 = New GUI.cmpLabel(Me.components)
        Me.Label7 = New GUI.cmpLabel(Me.components)
        Me.Label8 = New GUI.cmpLabel(Me.components)
        Me.grpOptionType = New GUI.cmpGroupBox(Me.components)
        Me.optAmerican = New GUI.cmpRadioButton(Me.components)
        Me.optEuropean = New GUI.cmpRadioButton(Me.components)
        Me.grpCalculationModel = New GUI.cmpGroupBox(Me.components)
        Me.optCox = New GUI.cmpRadioButton(Me.components)
        Me.optBlackScholes = New GUI.cmpRadioButton(Me.components)
        Me.groupBoxGreeks = New GUI.cmpGroupBox(Me.components)
        Me.txtRho = New GUI.cmpTextbox(Me.components)
        Me.Label14 = New GUI.cmpLabel(Me.components)
        Me.txtDelta = New GUI.cmpTextbox(Me.components)
        Me.txtVega = New GUI.cmpTextbox(Me.components)
        Me.txtGamma = New GUI.cmpTextbox(Me.components)
        Me.txtTheta = New GUI.cmpTextbox(Me.components)
        Me.Label9 = New GUI.cmpLabel(Me.components)
        Me.Label10 = New GUI.cmpLabel(Me.components)
        Me.Label11 = New GUI.cmpLabel(Me.components)
        Me.Label12 = New GUI.cmpLabel(Me.components)
        Me.chkImpliedVolatality = New System.Windows.Forms.CheckBox()
        Me.Label13 = New GUI.cmpLabel(Me.components)
        Me.Button1 = New GUI.cmpButton(Me.components)
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.txtUnderlyingPrice1 = New GUI.cmpTextbox(Me.components)
        Me.txtStrikePrice1 = New GUI.cmpTextbox(Me.components)
        Me.txtMaturityDays1 = New GUI.cmpTextbox(Me.components)
        Me.txtInterestRate1 = New GUI.cmpTextbox(Me.components)
        Me.txtDividendYield1 = New GUI.cmpTextbox(Me.components)
        Me.txtVolatality1 = New GUI.cmpTextbox(Me.components)
        Me.txtSteps1 = New GUI.cmpTextbox(Me.components)
        Me.grpPutValues = New GUI.cmpGroupBox(Me.components)
        Me.txtRhoPut = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.txtDeltaPut = New GUI.cmpTextbox(Me.components)
        Me.txtVegaPut = New GUI.cmpTextbox(Me.components)
        Me.txtGammaPut = New GUI.cmpTextbox(Me.components)
        Me.txtThetaput = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel6 = New GUI.cmpLabel(Me.components)
        Me.grpInputs = New GUI.cmpGroupBox(Me.components)
        Me.grpOptionType.SuspendLayout()
        Me.grpCalculationModel.SuspendLayout()
        Me.groupBoxGreeks.SuspendLayout()
        Me.grpPutValues.SuspendLayout()
        Me.grpInputs.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCalculate
        '
        Me.btnCalculate.ChangeBackGroundImageAtRunTime = False
        Me.btnCalculate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCalculate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCalculate.Location = New System.Drawing.Point(8, 265)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.OverrideForeColor = False
        Me.btnCalculate.Size = New System.Drawing.Size(100, 24)
        Me.btnCalculate.TabIndex = 1
        Me.btnCalculate.Text = "C&alculate"
        '
        'btnClear
        '
        Me.btnClear.ChangeBackGroundImageAtRunTime = False
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClear.Location = New System.Drawing.Point(112, 265)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.OverrideForeColor = False
        Me.btnClear.Size = New System.Drawing.Size(64, 23)
        Me.btnClear.TabIndex = 2
        Me.btnClear.Text = "&Clear"
        '
        'btnExit
        '
        Me.btnExit.ChangeBackGroundImageAtRunTime = False
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnExit.Location = New System.Drawing.Point(180, 265)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.OverrideForeColor = False
        Me.btnExit.Size = New System.Drawing.Size(72, 23)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "E&xit"
        '
        'txtContractFairValue
        '
        Me.txtContractFairValue.BackColor = System.Drawing.Color.White
        Me.txtContractFairValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtContractFairValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtContractFairValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtContractFairValue.Location = New System.Drawing.Point(272, 35)
        Me.txtContractFairValue.Name = "txtContractFairValue"
        Me.txtContractFairValue.Size = New System.Drawing.Size(64, 20)
        Me.txtContractFairValue.TabIndex = 9
        Me.txtContractFairValue.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(160, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 16)
        Me.Label1.SkipBackColorOverride = False
        Me.Label1.SkipFontOverride = False
        Me.Label1.SkipForeColorOverride = False
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Contract Fair Value:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(93, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 16)
        Me.Label3.SkipBackColorOverride = False
        Me.Label3.SkipFontOverride = False
        Me.Label3.SkipForeColorOverride = False
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Underlying Price:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.25!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(133, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 18)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Price:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(92, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 16)
        Me.Label5.SkipBackColorOverride = False
        Me.Label5.SkipFontOverride = False
        Me.Label5.SkipForeColorOverride = False
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Days to Maturity:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(24, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(159, 16)
        Me.Label6.SkipBackColorOverride = False
        Me.Label6.SkipFontOverride = False
        Me.Label6.SkipForeColorOverride = False
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Risk Free Rate (domestic) (%):"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(33, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(149, 16)
        Me.Label7.SkipBackColorOverride = False
        Me.Label7.SkipFontOverride = False
        Me.Label7.SkipForeColorOverride = False
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Risk Free Rate (foreign) (%):"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(113, 136)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 16)
        Me.Label8.SkipBackColorOverride = False
        Me.Label8.SkipFontOverride = False
        Me.Label8.SkipForeColorOverride = False
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Volatality(%):"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grpOptionType
        '
        Me.grpOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.grpOptionType.Controls.Add(Me.optAmerican)
        Me.grpOptionType.Controls.Add(Me.optEuropean)
        Me.grpOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpOptionType.Location = New System.Drawing.Point(296, 104)
        Me.grpOptionType.Name = "grpOptionType"
        Me.grpOptionType.Size = New System.Drawing.Size(248, 40)
        Me.grpOptionType.SkipBackColorOverride = False
        Me.grpOptionType.SkipFontOverride = False
        Me.grpOptionType.SkipForeColorOverride = False
        Me.grpOptionType.TabIndex = 6
        Me.grpOptionType.TabStop = False
        Me.grpOptionType.Text = "Option Type"
        '
        'optAmerican
        '
        Me.optAmerican.BackColor = System.Drawing.SystemColors.Control
        Me.optAmerican.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optAmerican.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAmerican.Location = New System.Drawing.Point(109, 16)
        Me.optAmerican.Name = "optAmerican"
        Me.optAmerican.Size = New System.Drawing.Size(75, 16)
        Me.optAmerican.SkipBackColorOverride = False
        Me.optAmerican.SkipFontOverride = False
        Me.optAmerican.SkipForeColorOverride = False
        Me.optAmerican.TabIndex = 4
        Me.optAmerican.Text = "American"
        '
        'optEuropean
        '
        Me.optEuropean.BackColor = System.Drawing.SystemColors.Control
        Me.optEuropean.Checked = True
        Me.optEuropean.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optEuropean.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEuropean.Location = New System.Drawing.Point(11, 17)
        Me.optEuropean.Name = "optEuropean"
        Me.optEuropean.Size = New System.Drawing.Size(75, 15)
        Me.optEuropean.SkipBackColorOverride = False
        Me.optEuropean.SkipFontOverride = False
        Me.optEuropean.SkipForeColorOverride = False
        Me.optEuropean.TabIndex = 3
        Me.optEuropean.TabStop = True
        Me.optEuropean.Text = "European"
        '
        'grpCalculationModel
        '
        Me.grpCalculationModel.BackColor = System.Drawing.SystemColors.Control
        Me.grpCalculationModel.Controls.Add(Me.optCox)
        Me.grpCalculationModel.Controls.Add(Me.optBlackScholes)
        Me.grpCalculationModel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpCalculationModel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpCalculationModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpCalculationModel.Location = New System.Drawing.Point(296, 64)
        Me.grpCalculationModel.Name = "grpCalculationModel"
        Me.grpCalculationModel.Size = New System.Drawing.Size(248, 40)
        Me.grpCalculationModel.SkipBackColorOverride = False
        Me.grpCalculationModel.SkipFontOverride = False
        Me.grpCalculationModel.SkipForeColorOverride = False
        Me.grpCalculationModel.TabIndex = 5
        Me.grpCalculationModel.TabStop = False
        Me.grpCalculationModel.Text = "Calculation Model"
        '
        'optCox
        '
        Me.optCox.BackColor = System.Drawing.SystemColors.Control
        Me.optCox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optCox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCox.Location = New System.Drawing.Point(109, 20)
        Me.optCox.Name = "optCox"
        Me.optCox.Size = New System.Drawing.Size(130, 15)
        Me.optCox.SkipBackColorOverride = False
        Me.optCox.SkipFontOverride = False
        Me.optCox.SkipForeColorOverride = False
        Me.optCox.TabIndex = 2
        Me.optCox.Text = "Cox-Ross-Rubinstein"
        '
        'optBlackScholes
        '
        Me.optBlackScholes.BackColor = System.Drawing.SystemColors.Control
        Me.optBlackScholes.Checked = True
        Me.optBlackScholes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optBlackScholes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBlackScholes.Location = New System.Drawing.Point(10, 19)
        Me.optBlackScholes.Name = "optBlackScholes"
        Me.optBlackScholes.Size = New System.Drawing.Size(104, 15)
        Me.optBlackScholes.SkipBackColorOverride = False
        Me.optBlackScholes.SkipFontOverride = False
        Me.optBlackScholes.SkipForeColorOverride = False
        Me.optBlackScholes.TabIndex = 1
        Me.optBlackScholes.TabStop = True
        Me.optBlackScholes.Text = "Black-Scholes"
        '
        'groupBoxGreeks
        '
        Me.groupBoxGreeks.BackColor = System.Drawing.SystemColors.Control
        Me.groupBoxGreeks.Controls.Add(Me.txtRho)
        Me.groupBoxGreeks.Controls.Add(Me.Label14)
        Me.groupBoxGreeks.Controls.Add(Me.txtDelta)
        Me.groupBoxGreeks.Controls.Add(Me.txtVega)
        Me.groupBoxGreeks.Controls.Add(Me.txtGamma)
        Me.groupBoxGreeks.Controls.Add(Me.txtTheta)
        Me.groupBoxGreeks.Controls.Add(Me.Label9)
        Me.groupBoxGreeks.Controls.Add(Me.Label10)
        Me.groupBoxGreeks.Controls.Add(Me.Label11)
        Me.groupBoxGreeks.Controls.Add(Me.Label12)
        Me.groupBoxGreeks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.groupBoxGreeks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.groupBoxGreeks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.groupBoxGreeks.Location = New System.Drawing.Point(296, 152)
        Me.groupBoxGreeks.Name = "groupBoxGreeks"
        Me.groupBoxGreeks.Size = New System.Drawing.Size(330, 66)
        Me.groupBoxGreeks.SkipBackColorOverride = False
        Me.groupBoxGreeks.SkipFontOverride = False
        Me.groupBoxGreeks.SkipForeColorOverride = False
        Me.groupBoxGreeks.TabIndex = 7
        Me.groupBoxGreeks.TabStop = False
        Me.groupBoxGreeks.Text = "Sensitivity Factors(Greeks) For Contract Type CALL"
        '
        'txtRho
        '
        Me.txtRho.BackColor = System.Drawing.Color.White
        Me.txtRho.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRho.Location = New System.Drawing.Point(264, 40)
        Me.txtRho.Name = "txtRho"
        Me.txtRho.ReadOnly = True
        Me.txtRho.Size = New System.Drawing.Size(63, 20)
        Me.txtRho.TabIndex = 22
        Me.txtRho.Text = ""
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(264, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(49, 16)
        Me.Label14.SkipBackColorOverride = False
        Me.Label14.SkipFontOverride = False
        Me.Label14.SkipForeColorOverride = False
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Rho (%):"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDelta
        '
        Me.txtDelta.BackColor = System.Drawing.Color.White
        Me.txtDelta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDelta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDelta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDelta.Location = New System.Drawing.Point(8, 40)
        Me.txtDelta.Name = "txtDelta"
        Me.txtDelta.ReadOnly = True
        Me.txtDelta.Size = New System.Drawing.Size(63, 20)
        Me.txtDelta.TabIndex = 18
        Me.txtDelta.Text = ""
        '
        'txtVega
        '
        Me.txtVega.BackColor = System.Drawing.Color.White
        Me.txtVega.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVega.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtVega.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtVega.Location = New System.Drawing.Point(200, 40)
        Me.txtVega.Name = "txtVega"
        Me.txtVega.ReadOnly = True
        Me.txtVega.Size = New System.Drawing.Size(63, 20)
        Me.txtVega.TabIndex = 21
        Me.txtVega.Text = ""
        '
        'txtGamma
        '
        Me.txtGamma.BackColor = System.Drawing.Color.White
        Me.txtGamma.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGamma.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGamma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGamma.Location = New System.Drawing.Point(72, 40)
        Me.txtGamma.Name = "txtGamma"
        Me.txtGamma.ReadOnly = True
        Me.txtGamma.Size = New System.Drawing.Size(63, 20)
        Me.txtGamma.TabIndex = 19
        Me.txtGamma.Text = ""
        '
        'txtTheta
        '
        Me.txtTheta.BackColor = System.Drawing.Color.White
        Me.txtTheta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTheta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTheta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTheta.Location = New System.Drawing.Point(136, 40)
        Me.txtTheta.Name = "txtTheta"
        Me.txtTheta.ReadOnly = True
        Me.txtTheta.Size = New System.Drawing.Size(63, 20)
        Me.txtTheta.TabIndex = 20
        Me.txtTheta.Text = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 16)
        Me.Label9.SkipBackColorOverride = False
        Me.Label9.SkipFontOverride = False
        Me.Label9.SkipForeColorOverride = False
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Delta:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(72, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.SkipBackColorOverride = False
        Me.Label10.SkipFontOverride = False
        Me.Label10.SkipForeColorOverride = False
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "Gamma:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(136, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(36, 16)
        Me.Label11.SkipBackColorOverride = False
        Me.Label11.SkipFontOverride = False
        Me.Label11.SkipForeColorOverride = False
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Theta:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(200, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 16)
        Me.Label12.SkipBackColorOverride = False
        Me.Label12.SkipFontOverride = False
        Me.Label12.SkipForeColorOverride = False
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "Vega (%):"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkImpliedVolatality
        '
        Me.chkImpliedVolatality.Location = New System.Drawing.Point(352, 32)
        Me.chkImpliedVolatality.Name = "chkImpliedVolatality"
        Me.chkImpliedVolatality.TabIndex = 4
        Me.chkImpliedVolatality.Text = "Imply Volatality"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(94, 160)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(89, 16)
        Me.Label13.SkipBackColorOverride = False
        Me.Label13.SkipFontOverride = False
        Me.Label13.SkipForeColorOverride = False
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "Number of Steps"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.ChangeBackGroundImageAtRunTime = False
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button1.Location = New System.Drawing.Point(260, 266)
        Me.Button1.Name = "Button1"
        Me.Button1.OverrideForeColor = False
        Me.Button1.Size = New System.Drawing.Size(16, 16)
        Me.Button1.TabIndex = 28
        Me.Button1.Text = "Button1"
        Me.Button1.Visible = False
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.Location = New System.Drawing.Point(256, 4)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(129, 19)
        Me.lblHeading.TabIndex = 29
        Me.lblHeading.Text = "Options Calculator"
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(102, 40)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(33, 16)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 30
        Me.CmpLabel1.Text = "Strike"
        Me.CmpLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtUnderlyingPrice1
        '
        Me.txtUnderlyingPrice1.BackColor = System.Drawing.Color.White
        Me.txtUnderlyingPrice1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUnderlyingPrice1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUnderlyingPrice1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUnderlyingPrice1.Location = New System.Drawing.Point(184, 16)
        Me.txtUnderlyingPrice1.Name = "txtUnderlyingPrice1"
        Me.txtUnderlyingPrice1.Size = New System.Drawing.Size(64, 20)
        Me.txtUnderlyingPrice1.TabIndex = 0
        Me.txtUnderlyingPrice1.Text = "0"
        '
        'txtStrikePrice1
        '
        Me.txtStrikePrice1.BackColor = System.Drawing.Color.White
        Me.txtStrikePrice1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStrikePrice1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtStrikePrice1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtStrikePrice1.Location = New System.Drawing.Point(184, 40)
        Me.txtStrikePrice1.Name = "txtStrikePrice1"
        Me.txtStrikePrice1.Size = New System.Drawing.Size(64, 20)
        Me.txtStrikePrice1.TabIndex = 2
        Me.txtStrikePrice1.Text = "0"
        '
        'txtMaturityDays1
        '
        Me.txtMaturityDays1.BackColor = System.Drawing.Color.White
        Me.txtMaturityDays1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaturityDays1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMaturityDays1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMaturityDays1.Location = New System.Drawing.Point(184, 64)
        Me.txtMaturityDays1.Name = "txtMaturityDays1"
        Me.txtMaturityDays1.Size = New System.Drawing.Size(64, 20)
        Me.txtMaturityDays1.TabIndex = 3
        Me.txtMaturityDays1.Text = "0"
        '
        'txtInterestRate1
        '
        Me.txtInterestRate1.BackColor = System.Drawing.Color.White
        Me.txtInterestRate1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInterestRate1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInterestRate1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtInterestRate1.Location = New System.Drawing.Point(184, 88)
        Me.txtInterestRate1.Name = "txtInterestRate1"
        Me.txtInterestRate1.Size = New System.Drawing.Size(64, 20)
        Me.txtInterestRate1.TabIndex = 4
        Me.txtInterestRate1.Text = "0"
        '
        'txtDividendYield1
        '
        Me.txtDividendYield1.BackColor = System.Drawing.Color.White
        Me.txtDividendYield1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDividendYield1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDividendYield1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDividendYield1.Location = New System.Drawing.Point(184, 112)
        Me.txtDividendYield1.Name = "txtDividendYield1"
        Me.txtDividendYield1.Size = New System.Drawing.Size(64, 20)
        Me.txtDividendYield1.TabIndex = 5
        Me.txtDividendYield1.Text = "0"
        '
        'txtVolatality1
        '
        Me.txtVolatality1.BackColor = System.Drawing.Color.White
        Me.txtVolatality1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVolatality1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtVolatality1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtVolatality1.Location = New System.Drawing.Point(184, 136)
        Me.txtVolatality1.Name = "txtVolatality1"
        Me.txtVolatality1.Size = New System.Drawing.Size(64, 20)
        Me.txtVolatality1.TabIndex = 6
        Me.txtVolatality1.Text = "0"
        '
        'txtSteps1
        '
        Me.txtSteps1.BackColor = System.Drawing.Color.White
        Me.txtSteps1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSteps1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSteps1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSteps1.Location = New System.Drawing.Point(184, 160)
        Me.txtSteps1.Name = "txtSteps1"
        Me.txtSteps1.ReadOnly = True
        Me.txtSteps1.Size = New System.Drawing.Size(64, 20)
        Me.txtSteps1.TabIndex = 7
        Me.txtSteps1.Text = ""
        '
        'grpPutValues
        '
        Me.grpPutValues.BackColor = System.Drawing.SystemColors.Control
        Me.grpPutValues.Controls.Add(Me.txtRhoPut)
        Me.grpPutValues.Controls.Add(Me.CmpLabel2)
        Me.grpPutValues.Controls.Add(Me.txtDeltaPut)
        Me.grpPutValues.Controls.Add(Me.txtVegaPut)
        Me.grpPutValues.Controls.Add(Me.txtGammaPut)
        Me.grpPutValues.Controls.Add(Me.txtThetaput)
        Me.grpPutValues.Controls.Add(Me.CmpLabel3)
        Me.grpPutValues.Controls.Add(Me.CmpLabel4)
        Me.grpPutValues.Controls.Add(Me.CmpLabel5)
        Me.grpPutValues.Controls.Add(Me.CmpLabel6)
        Me.grpPutValues.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpPutValues.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpPutValues.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpPutValues.Location = New System.Drawing.Point(296, 224)
        Me.grpPutValues.Name = "grpPutValues"
        Me.grpPutValues.Size = New System.Drawing.Size(330, 66)
        Me.grpPutValues.SkipBackColorOverride = False
        Me.grpPutValues.SkipFontOverride = False
        Me.grpPutValues.SkipForeColorOverride = False
        Me.grpPutValues.TabIndex = 8
        Me.grpPutValues.TabStop = False
        Me.grpPutValues.Text = "Sensitivity Factors(Greeks) For Contract Type PUT"
        '
        'txtRhoPut
        '
        Me.txtRhoPut.BackColor = System.Drawing.Color.White
        Me.txtRhoPut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRhoPut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRhoPut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRhoPut.Location = New System.Drawing.Point(264, 40)
        Me.txtRhoPut.Name = "txtRhoPut"
        Me.txtRhoPut.ReadOnly = True
        Me.txtRhoPut.Size = New System.Drawing.Size(63, 20)
        Me.txtRhoPut.TabIndex = 22
        Me.txtRhoPut.Text = ""
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(264, 16)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(49, 16)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 27
        Me.CmpLabel2.Text = "Rho (%):"
        Me.CmpLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDeltaPut
        '
        Me.txtDeltaPut.BackColor = System.Drawing.Color.White
        Me.txtDeltaPut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDeltaPut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDeltaPut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDeltaPut.Location = New System.Drawing.Point(8, 40)
        Me.txtDeltaPut.Name = "txtDeltaPut"
        Me.txtDeltaPut.ReadOnly = True
        Me.txtDeltaPut.Size = New System.Drawing.Size(63, 20)
        Me.txtDeltaPut.TabIndex = 18
        Me.txtDeltaPut.Text = ""
        '
        'txtVegaPut
        '
        Me.txtVegaPut.BackColor = System.Drawing.Color.White
        Me.txtVegaPut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVegaPut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtVegaPut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtVegaPut.Location = New System.Drawing.Point(200, 40)
        Me.txtVegaPut.Name = "txtVegaPut"
        Me.txtVegaPut.ReadOnly = True
        Me.txtVegaPut.Size = New System.Drawing.Size(63, 20)
        Me.txtVegaPut.TabIndex = 21
        Me.txtVegaPut.Text = ""
        '
        'txtGammaPut
        '
        Me.txtGammaPut.BackColor = System.Drawing.Color.White
        Me.txtGammaPut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGammaPut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGammaPut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGammaPut.Location = New System.Drawing.Point(72, 40)
        Me.txtGammaPut.Name = "txtGammaPut"
        Me.txtGammaPut.ReadOnly = True
        Me.txtGammaPut.Size = New System.Drawing.Size(63, 20)
        Me.txtGammaPut.TabIndex = 19
        Me.txtGammaPut.Text = ""
        '
        'txtThetaput
        '
        Me.txtThetaput.BackColor = System.Drawing.Color.White
        Me.txtThetaput.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtThetaput.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtThetaput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtThetaput.Location = New System.Drawing.Point(136, 40)
        Me.txtThetaput.Name = "txtThetaput"
        Me.txtThetaput.ReadOnly = True
        Me.txtThetaput.Size = New System.Drawing.Size(63, 20)
        Me.txtThetaput.TabIndex = 20
        Me.txtThetaput.Text = ""
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(8, 16)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(34, 16)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 22
        Me.CmpLabel3.Text = "Delta:"
        Me.CmpLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmpLabel4
        '
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel4.Location = New System.Drawing.Point(72, 16)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(48, 16)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = False
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 23
        Me.CmpLabel4.Text = "Gamma:"
        Me.CmpLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmpLabel5
        '
        Me.CmpLabel5.AutoSize = True
        Me.CmpLabel5.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel5.Location = New System.Drawing.Point(136, 16)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(36, 16)
        Me.CmpLabel5.SkipBackColorOverride = False
        Me.CmpLabel5.SkipFontOverride = False
        Me.CmpLabel5.SkipForeColorOverride = False
        Me.CmpLabel5.TabIndex = 24
        Me.CmpLabel5.Text = "Theta:"
        Me.CmpLabel5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'CmpLabel6
        '
        Me.CmpLabel6.AutoSize = True
        Me.CmpLabel6.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel6.Location = New System.Drawing.Point(200, 16)
        Me.CmpLabel6.Name = "CmpLabel6"
        Me.CmpLabel6.Size = New System.Drawing.Size(54, 16)
        Me.CmpLabel6.SkipBackColorOverride = False
        Me.CmpLabel6.SkipFontOverride = False
        Me.CmpLabel6.SkipForeColorOverride = False
        Me.CmpLabel6.TabIndex = 25
        Me.CmpLabel6.Text = "Vega (%):"
        Me.CmpLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpInputs
        '
        Me.grpInputs.BackColor = System.Drawing.SystemColors.Control
        Me.grpInputs.Controls.Add(Me.Label7)
        Me.grpInputs.Controls.Add(Me.CmpLabel1)
        Me.grpInputs.Controls.Add(Me.txtUnderlyingPrice1)
        Me.grpInputs.Controls.Add(Me.txtStrikePrice1)
        Me.grpInputs.Controls.Add(Me.txtMaturityDays1)
        Me.grpInputs.Controls.Add(Me.txtInterestRate1)
        Me.grpInputs.Controls.Add(Me.txtDividendYield1)
        Me.grpInputs.Controls.Add(Me.Label6)
        Me.grpInputs.Controls.Add(Me.txtSteps1)
        Me.grpInputs.Controls.Add(Me.Label8)
        Me.grpInputs.Controls.Add(Me.Label13)
        Me.grpInputs.Controls.Add(Me.Label3)
        Me.grpInputs.Controls.Add(Me.txtVolatality1)
        Me.grpInputs.Controls.Add(Me.Label4)
        Me.grpInputs.Controls.Add(Me.Label5)
        Me.grpInputs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpInputs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpInputs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpInputs.Location = New System.Drawing.Point(8, 64)
        Me.grpInputs.Name = "grpInputs"
        Me.grpInputs.Size = New System.Drawing.Size(276, 192)
        Me.grpInputs.SkipBackColorOverride = False
        Me.grpInputs.SkipFontOverride = False
        Me.grpInputs.SkipForeColorOverride = False
        Me.grpInputs.TabIndex = 0
        Me.grpInputs.TabStop = False
        '
        'frmCalculator
        '
        Me.AcceptButton = Me.btnCalculate
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(640, 317)
        Me.Controls.Add(Me.grpInputs)
        Me.Controls.Add(Me.grpPutValues)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.groupBoxGreeks)
        Me.Controls.Add(Me.grpCalculationModel)
        Me.Controls.Add(Me.grpOptionType)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnCalculate)
        Me.Controls.Add(Me.chkImpliedVolatality)
        Me.Controls.Add(Me.txtContractFairValue)
        Me.Controls.Add(Me.Label1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Calculator"
        Me.Name = "frmCalculator"
        Me.ShowInTaskbar = False
        Me.Text = "Calculator"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtContractFairValue, 0)
        Me.Controls.SetChildIndex(Me.chkImpliedVolatality, 0)
        Me.Controls.SetChildIndex(Me.btnCalculate, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.btnExit, 0)
        Me.Controls.SetChildIndex(Me.grpOptionType, 0)
        Me.Controls.SetChildIndex(Me.grpCalculationModel, 0)
        Me.Controls.SetChildIndex(Me.groupBoxGreeks, 0)
        Me.Controls.SetChildIndex(Me.Button1, 0)
        Me.Controls.SetChildIndex(Me.lblHeading, 0)
        Me.Controls.SetChildIndex(Me.grpPutValues, 0)
        Me.Controls.SetChildIndex(Me.grpInputs, 0)
        Me.grpOptionType.ResumeLayout(False)
        Me.grpCalculationModel.ResumeLayout(False)
        Me.groupBoxGreeks.ResumeLayout(False)
        Me.grpPutValues.ResumeLayout(False)
        Me.grpInputs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
