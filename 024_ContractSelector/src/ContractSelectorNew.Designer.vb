Partial Class ContractSelectorNew

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmbInstrumentName = New GUI.cmpCombobox(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl()
        Me.cmbOptionType = New GUI.cmpCombobox(Me.components)
        Me.cboStrikePrices = New GUI.cmpCombobox(Me.components)
        Me.cboLongName = New GUI.cmpCombobox(Me.components)
        Me.SuspendLayout()
        '
        'cmbInstrumentName
        '
        Me.cmbInstrumentName.BackColor = System.Drawing.Color.White
        Me.cmbInstrumentName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbInstrumentName.IS_ReadOnly = False
        Me.cmbInstrumentName.Location = New System.Drawing.Point(0, 0)
        Me.cmbInstrumentName.Name = "cmbInstrumentName"
        Me.cmbInstrumentName.Size = New System.Drawing.Size(75, 21)
        Me.cmbInstrumentName.TabIndex = 1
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
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(75, 0)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(183, 21)
        Me.txtSymbol.TabIndex = 2
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.IsBlankExpiryAllow = False
        Me.ctlExpiryDate.Location = New System.Drawing.Point(258, 0)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.SelectFirstExpiryDate = False
        Me.ctlExpiryDate.Size = New System.Drawing.Size(103, 21)
        Me.ctlExpiryDate.TabIndex = 3
        '
        'cmbOptionType
        '
        Me.cmbOptionType.BackColor = System.Drawing.Color.White
        Me.cmbOptionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbOptionType.IS_ReadOnly = False
        Me.cmbOptionType.Location = New System.Drawing.Point(437, 0)
        Me.cmbOptionType.Name = "cmbOptionType"
        Me.cmbOptionType.Size = New System.Drawing.Size(45, 21)
        Me.cmbOptionType.TabIndex = 5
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
        Me.cboStrikePrices.Location = New System.Drawing.Point(361, 0)
        Me.cboStrikePrices.Name = "cboStrikePrices"
        Me.cboStrikePrices.Size = New System.Drawing.Size(76, 21)
        Me.cboStrikePrices.TabIndex = 4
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
        Me.cboLongName.Location = New System.Drawing.Point(482, 0)
        Me.cboLongName.Name = "cboLongName"
        Me.cboLongName.Size = New System.Drawing.Size(208, 21)
        Me.cboLongName.TabIndex = 6
        '
        'ContractSelectorNew
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.cboStrikePrices)
        Me.Controls.Add(Me.cmbInstrumentName)
        Me.Controls.Add(Me.txtSymbol)
        Me.Controls.Add(Me.ctlExpiryDate)
        Me.Controls.Add(Me.cmbOptionType)
        Me.Controls.Add(Me.cboLongName)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Name = "ContractSelectorNew"
        Me.Size = New System.Drawing.Size(700, 21)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents cmbInstrumentName As GUI.cmpCombobox
    Private WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Private WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Private WithEvents cmbOptionType As GUI.cmpCombobox
    Private WithEvents cboStrikePrices As GUI.cmpCombobox
    Friend WithEvents cboLongName As GUI.cmpCombobox

End Class
