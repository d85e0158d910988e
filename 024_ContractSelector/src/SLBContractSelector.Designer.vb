Partial Class SLBContractSelector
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
    Private WithEvents cmbOptionType As GUI.cmpCombobox
    Private WithEvents cmbInstrumentName As GUI.cmpCombobox
    Private WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Private WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents cboMCFMNF As GUI.cmpCombobox
    Friend WithEvents cboRollOver As GUI.cmpCombobox
    Friend WithEvents cboLongName As GUI.cmpCombobox
    Private WithEvents cboStrikePrices As GUI.cmpCombobox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmbOptionType = New GUI.cmpCombobox(Me.components)
        Me.cmbInstrumentName = New GUI.cmpCombobox(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl()
        Me.cboStrikePrices = New GUI.cmpCombobox(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.cboMCFMNF = New GUI.cmpCombobox(Me.components)
        Me.cboRollOver = New GUI.cmpCombobox(Me.components)
        Me.cboLongName = New GUI.cmpCombobox(Me.components)
        Me.SuspendLayout()
        '
        'cmbOptionType
        '
        Me.cmbOptionType.BackColor = System.Drawing.Color.White
        Me.cmbOptionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbOptionType.IS_ReadOnly = False
        Me.cmbOptionType.Location = New System.Drawing.Point(607, 0)
        Me.cmbOptionType.Name = "cmbOptionType"
        Me.cmbOptionType.Size = New System.Drawing.Size(40, 21)
        Me.cmbOptionType.TabIndex = 11
        '
        'cmbInstrumentName
        '
        Me.cmbInstrumentName.BackColor = System.Drawing.Color.White
        Me.cmbInstrumentName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbInstrumentName.IS_ReadOnly = False
        Me.cmbInstrumentName.Location = New System.Drawing.Point(167, 0)
        Me.cmbInstrumentName.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.cmbInstrumentName.Name = "cmbInstrumentName"
        Me.cmbInstrumentName.Size = New System.Drawing.Size(64, 21)
        Me.cmbInstrumentName.TabIndex = 7
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.IsBlankExpiryAllow = False
        Me.ctlExpiryDate.Location = New System.Drawing.Point(428, 0)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.SelectFirstExpiryDate = False
        Me.ctlExpiryDate.Size = New System.Drawing.Size(100, 21)
        Me.ctlExpiryDate.TabIndex = 9
        '
        'cboStrikePrices
        '
        Me.cboStrikePrices.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboStrikePrices.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboStrikePrices.BackColor = System.Drawing.Color.White
        Me.cboStrikePrices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStrikePrices.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboStrikePrices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboStrikePrices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboStrikePrices.IS_ReadOnly = False
        Me.cboStrikePrices.Location = New System.Drawing.Point(528, 0)
        Me.cboStrikePrices.Name = "cboStrikePrices"
        Me.cboStrikePrices.Size = New System.Drawing.Size(79, 21)
        Me.cboStrikePrices.TabIndex = 10
        '
        'txtSymbol
        '
        Me.txtSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(231, 0)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(197, 21)
        Me.txtSymbol.TabIndex = 8
        '
        'cboMCFMNF
        '
        Me.cboMCFMNF.BackColor = System.Drawing.Color.White
        Me.cboMCFMNF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMCFMNF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMCFMNF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMCFMNF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMCFMNF.IS_ReadOnly = False
        Me.cboMCFMNF.Location = New System.Drawing.Point(0, 0)
        Me.cboMCFMNF.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.cboMCFMNF.Name = "cboMCFMNF"
        Me.cboMCFMNF.Size = New System.Drawing.Size(47, 21)
        Me.cboMCFMNF.TabIndex = 5
        '
        'cboRollOver
        '
        Me.cboRollOver.BackColor = System.Drawing.Color.White
        Me.cboRollOver.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRollOver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRollOver.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRollOver.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRollOver.IS_ReadOnly = False
        Me.cboRollOver.Location = New System.Drawing.Point(47, 0)
        Me.cboRollOver.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.cboRollOver.Name = "cboRollOver"
        Me.cboRollOver.Size = New System.Drawing.Size(120, 21)
        Me.cboRollOver.TabIndex = 6
        '
        'cboLongName
        '
        Me.cboLongName.BackColor = System.Drawing.Color.White
        Me.cboLongName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLongName.Enabled = False
        Me.cboLongName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboLongName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboLongName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboLongName.IS_ReadOnly = True
        Me.cboLongName.Location = New System.Drawing.Point(647, 0)
        Me.cboLongName.Name = "cboLongName"
        Me.cboLongName.Size = New System.Drawing.Size(197, 21)
        Me.cboLongName.TabIndex = 12
        '
        'SLBContractSelector
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.cboLongName)
        Me.Controls.Add(Me.cboRollOver)
        Me.Controls.Add(Me.cboMCFMNF)
        Me.Controls.Add(Me.cmbOptionType)
        Me.Controls.Add(Me.cboStrikePrices)
        Me.Controls.Add(Me.ctlExpiryDate)
        Me.Controls.Add(Me.txtSymbol)
        Me.Controls.Add(Me.cmbInstrumentName)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Name = "SLBContractSelector"
        Me.Size = New System.Drawing.Size(840, 21)
        Me.ResumeLayout(False)

    End Sub
End Class
